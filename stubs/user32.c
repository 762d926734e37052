/* Stand-in for the three user32.dll functions that the program calls, which Mono lacks. */

/* Reports a Japanese keyboard, so HotKeyMap names the OEM keys. */
int GetKeyboardType(int nTypeFlag) { return 7; }

/* No window frame is measured here: the rectangle is left as it is. */
int AdjustWindowRectEx(void *lpRect, int dwStyle, int bMenu, int dwExStyle) { return 1; }

long GetWindowLong(void *hWnd, int nIndex) { return 0; }
