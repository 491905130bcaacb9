/*
 * Stand-in for user32.dll (Windows) under Mono on Linux.
 * Only SendMessage, which the permission check dialog uses to put the administrator shield on its
 * button: there is no such icon here, so the message does nothing and answers 0.
 */
void *SendMessage(void *hwnd, unsigned int msg, void *wparam, void *lparam)
{
    (void)hwnd; (void)msg; (void)wparam; (void)lparam;
    return 0;
}
