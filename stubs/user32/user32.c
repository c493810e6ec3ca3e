/* Stands in for the Windows user32 calls of the video helpers (LorbeVia, VelraLor, DRAVOLIASender):
 * there are no Windows windows on this host, so it finds no window and does nothing. Built into
 * libuser32.so by user32.targets and mapped in by the <dllmap> of each helper's .exe.config. */
#include <stdint.h>

/* No top-level window has the caption. */
intptr_t FindWindow(const void *lpClassName, const void *lpWindowName) { return 0; }

/* Not delivered: there is no window to take it. */
intptr_t SendMessage(intptr_t hWnd, int Msg, intptr_t wParam, intptr_t lParam) { return 0; }

/* No parent: the window stays a top-level window. */
intptr_t SetParent(intptr_t hWndChild, intptr_t hWndNewParent) { return 0; }

/* Fails: the window is left where the window manager put it. */
int MoveWindow(intptr_t hWnd, int x, int y, int nWidth, int nHeight, int bRepaint) { return 0; }

/* Fails: the placement is left as the caller set it. */
int GetWindowPlacement(intptr_t hWnd, void *lpwndpl) { return 0; }
