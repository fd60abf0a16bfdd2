/* Stand-in for the window functions of Windows' user32.dll that the suite declares (Lib "user32",
 * DllImport("user32.dll"): 001, 004, 006, 012, 013, 014, 015, 018, 020, 038). Built as libuser32.so, which Mono
 * loads for "user32" on Linux. It answers as this machine is: no program here has a Windows window (Mono's
 * WinForms windows are X windows, not user32 ones), so the desktop has no child windows, no window is found,
 * focused or in front, and a call on any other handle fails as user32 does for a handle that names no window.
 * Every answer is a long, which the suite's Integer, IntPtr and Boolean declarations all read. */

#define DESKTOP 0x10010  /* the one window there is: the desktop */

typedef int (*enum_proc)(int hwnd, int lparam);

long GetDesktopWindow(void) { return DESKTOP; }

/* The desktop has no child windows, so the callback is never called. */
long EnumChildWindows(int parent, enum_proc callback, int lparam) { return 0; }

long FindWindow(const char *cls, const char *title) { return 0; }
long FindWindowA(const char *cls, const char *title) { return 0; }
long GetForegroundWindow(void) { return 0; }
long GetFocus(void) { return 0; }

long GetClassNameA(int hwnd, char *name, int size) { if (size > 0) *name = 0; return 0; }
long GetWindowTextA(int hwnd, char *text, int size) { if (size > 0) *text = 0; return 0; }
long GetWindowTextLengthA(int hwnd) { return 0; }
long GetWindowThreadProcessId(int hwnd, int *pid) { return 0; }
long GetWindowLongA(int hwnd, int index) { return 0; }
long SetWindowLongA(int hwnd, int index, int value) { return 0; }
long IsIconic(int hwnd) { return 0; }
long ShowWindow(int hwnd, int cmd) { return 0; }
long BringWindowToTop(int hwnd) { return 0; }
long SetForegroundWindow(int hwnd) { return 0; }

/* A message to no window is not delivered. */
long SendMessage(long hwnd, long msg, long wparam, long lparam) { return 0; }
long SendMessageA(int hwnd, int msg, int wparam, int lparam) { return 0; }
long PostMessage(int hwnd, unsigned msg, int wparam, int lparam) { return 0; }

/* No Windows keyboard layouts are installed here, and there is no Windows input queue for mouse events. */
long LoadKeyboardLayout(const char *id, unsigned flags) { return 0; }
void mouse_event(int flags, int dx, int dy, int buttons, long extra) { }
