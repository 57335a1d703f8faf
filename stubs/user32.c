/* Stand-in for Windows' user32, which Linux lacks: only the two calls that PRE declares.
   It registers no hot key and reports success, so F9 does nothing here. PRE.vbproj builds it
   with gcc into libuser32.so beside PRE.exe, where Mono finds it. */
int RegisterHotKey(void *hWnd, int id, unsigned int fsModifiers, unsigned int vk)
{
    return 1;
}

int UnregisterHotKey(void *hWnd, int id)
{
    return 1;
}
