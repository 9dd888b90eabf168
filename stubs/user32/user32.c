/* Stand-in for Windows' user32.dll, which Mono does not have: libuser32.so, found by Mono for
   DllImport("user32.dll") and Declare ... Lib "user32" in the folder of the program and of the
   tests. Only the entries that the program's files declare and call; each does nothing (Mono's
   own windowing does the work) and returns what Windows returns on success. */
#include <stdint.h>

/* frmLogin: the window's title (Windows: nonzero on success). */
int SetWindowText(void *hWnd, const void *text) { return 1; }

/* Common.ShowWindow (restore a window): nonzero when the window was visible before. */
int64_t ShowWindow(void *hWnd, int32_t cmdShow) { return 1; }

/* frmQuestionListView2's tree view: the message's result (0 for the styles it sets). */
intptr_t SendMessage(void *hWnd, int32_t msg, intptr_t wParam, intptr_t lParam) { return 0; }

/* 011's self-paced window: nonzero on success. */
int HideCaret(void *hWnd) { return 1; }
