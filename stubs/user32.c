/* Stand-in for the Windows low-level keyboard hook of user32.dll, a device of the host that Linux
   does not have. It holds the three functions that KeyboardHook calls and keeps the hook procedure
   that it is given; SendHookKey hands that procedure a key press as Windows would, so that the
   hook's rules can be tried here. The build makes it into libuser32.so beside the program, which
   Mono loads for "user32.dll". */
#include <stddef.h>
#include <stdint.h>

#define WH_KEYBOARD_LL 13
#define WM_KEYDOWN 0x100
#define WM_SYSKEYDOWN 0x104
#define LLKHF_ALTDOWN 0x20

typedef struct {
    uint32_t vkCode, scanCode, flags, time;
    uintptr_t dwExtraInfo;
} KBDLLHOOKSTRUCT;

typedef intptr_t (*HOOKPROC)(int nCode, intptr_t wParam, KBDLLHOOKSTRUCT *lParam);

static HOOKPROC hook_proc;

void *SetWindowsHookEx(int idHook, HOOKPROC lpfn, void *hMod, uint32_t dwThreadId)
{
    if (idHook != WH_KEYBOARD_LL || lpfn == NULL || hook_proc != NULL)
        return NULL;
    hook_proc = lpfn;
    return &hook_proc;
}

int UnhookWindowsHookEx(void *hhk)
{
    if (hhk != &hook_proc || hook_proc == NULL)
        return 0;
    hook_proc = NULL;
    return 1;
}

/* No other hook stands behind this one: the key goes on to the system. */
intptr_t CallNextHookEx(void *hhk, int nCode, intptr_t wParam, KBDLLHOOKSTRUCT *lParam)
{
    return 0;
}

/* Hands a key press to the hook: 1 when the hook swallowed it, 0 when it was handed on, -1 when no
   hook is set. */
int SendHookKey(uint32_t vkCode, int altDown)
{
    KBDLLHOOKSTRUCT key = { vkCode, 0, altDown ? LLKHF_ALTDOWN : 0, 0, 0 };
    if (hook_proc == NULL)
        return -1;
    return hook_proc(0, altDown ? WM_SYSKEYDOWN : WM_KEYDOWN, &key) != 0;
}
