/* USER32.DLL のスタンドイン (Windows のデスクトップシェルはここにはない)。
   FindWindowEx はウィンドウを見つけず、SetParent は何もしないので、
   frmMain はトップレベルのウィンドウのままになる。 */
#include <stdint.h>

intptr_t FindWindowEx(intptr_t hParent, intptr_t hChildAfter, const void *lpClassName, const void *lpWindowName)
{
    return 0;
}

intptr_t SetParent(intptr_t hWndChild, intptr_t hWndNewParent)
{
    return 0;
}
