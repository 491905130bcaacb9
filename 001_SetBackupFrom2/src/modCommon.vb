Imports CommonVB.FileOps
Imports CommonVB.ExtensionMethods

Module modCommon

  ''' <summary>
  ''' Starts as Nothing, so assign it before any string lookup.
  ''' </summary>
  Public _rm As Resources.ResourceManager = Nothing
End Module
