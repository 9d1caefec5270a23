/* Stand-in for Windows' user32 off Windows: the two calls the main windows make when their title
   is dragged or double-clicked. There is no caption to hand the click to, so both do nothing. */
int ReleaseCapture(void) { return 1; }
int SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }
