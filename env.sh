# プログラムとテストの実行環境: Windows の環境変数と、パス中の「\」を Mono に扱わせる設定
export MONO_IOMAP=all
export windir="${windir:-$HOME/.winroot/Windows}"
export SystemRoot="${SystemRoot:-$windir}"
export SystemDrive="${SystemDrive:-/}"
export ProgramData="${ProgramData:-/usr/share}"
# bin/ の代替品のプログラム (cmd.exe) をプログラムが名前で起動できるよう、PATH に入れる
export PATH="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)/bin:$PATH"
