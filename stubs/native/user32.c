/* Stand-in for the hotkey functions of user32 that Module1 declares, for Mono on Linux.
   Not the Windows DLL: it keeps the table of registered hotkeys. Delivering WM_HOTKEY on a key
   press is the operating system's part and is not rebuilt here. */

#define MAX_HOTKEYS 256

struct hotkey { int used, hwnd, id, modifiers, vk; };
static struct hotkey keys[MAX_HOTKEYS];

static struct hotkey *find(int hwnd, int id)
{
    int i;
    for (i = 0; i < MAX_HOTKEYS; i++)
        if (keys[i].used && keys[i].hwnd == hwnd && keys[i].id == id) return &keys[i];
    return 0;
}

/* Returns 0 when the modifier+key is already held under another id, else non-zero. */
int RegisterHotKey(int hwnd, int id, int modifiers, int vk)
{
    int i;
    struct hotkey *k;
    for (i = 0; i < MAX_HOTKEYS; i++)
        if (keys[i].used && keys[i].modifiers == modifiers && keys[i].vk == vk &&
            !(keys[i].hwnd == hwnd && keys[i].id == id)) return 0;
    k = find(hwnd, id);
    for (i = 0; !k && i < MAX_HOTKEYS; i++)
        if (!keys[i].used) k = &keys[i];
    if (!k) return 0;
    k->used = 1; k->hwnd = hwnd; k->id = id; k->modifiers = modifiers; k->vk = vk;
    return 1;
}

int UnregisterHotKey(int hwnd, int id)
{
    struct hotkey *k = find(hwnd, id);
    if (!k) return 0;
    k->used = 0;
    return 1;
}
