/* Stand-in for the Windows DLLs that SSEditor's Main calls and Mono does not have: user32.dll's
 * FindWindowA and SetParent, done on the X server that Mono's Windows Forms draw on, kernel32's
 * RtlMoveMemory, and CreateSingleString of the engine's DBProCore.dll. SSEditor.dll.config beside
 * it maps those DLL names to this library. */
#define _GNU_SOURCE
#include <stdint.h>
#include <string.h>
#include <sys/mman.h>
#include <X11/Xlib.h>

#ifndef MAP_32BIT
#define MAP_32BIT 0 /* the low hint address alone keeps blocks below 4 GiB */
#endif
#define ARENA (1u << 20)

static Display *display;
static char *arena;
static uint32_t used;

static int ignore_error(Display *d, XErrorEvent *e) { return 0; }

/* One connection of its own to the X server that Mono draws on, opened at first use. */
static Display *connect_display(void)
{
    if (!display)
        display = XOpenDisplay(NULL);
    return display;
}

static Window find(Window w, const char *title)
{
    Window root, parent, *children, found = 0;
    unsigned int n, i;
    char *name;

    if (XFetchName(display, w, &name) && name) {
        if (strcmp(name, title) == 0)
            found = w;
        XFree(name);
    }
    if (!found && XQueryTree(display, w, &root, &parent, &children, &n)) {
        for (i = 0; i < n && !found; i++)
            found = find(children[i], title);
        if (children)
            XFree(children);
    }
    return found;
}

/* The window whose name is title, or 0; the class name is not matched. */
uintptr_t FindWindowA(const char *class_name, const char *title)
{
    Window found = 0;

    if (connect_display() && title) {
        /* A window may go away during the search; its errors are passed over. */
        int (*old)(Display *, XErrorEvent *) = XSetErrorHandler(ignore_error);
        found = find(DefaultRootWindow(display), title);
        XSync(display, False);
        XSetErrorHandler(old);
    }
    return found;
}

/* Embeds child in parent at its top left corner and returns child's former parent. */
uintptr_t SetParent(uintptr_t child, uintptr_t parent)
{
    Window root, old = 0, *children;
    unsigned int n;

    if (!connect_display() || !child)
        return 0;
    if (XQueryTree(display, child, &root, &old, &children, &n) && children)
        XFree(children);
    XReparentWindow(display, child, parent, 0, 0);
    XSync(display, False);
    return old;
}

void RtlMoveMemory(uint32_t dst, const void *src, uint32_t len)
{
    memmove((void *)(uintptr_t)dst, src, len);
}

static char *low_block(size_t size)
{
    void *p = mmap((void *)0x10000000, size, PROT_READ | PROT_WRITE,
                   MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
    return p == MAP_FAILED || (uintptr_t)p + size > 0x100000000u ? NULL : p;
}

/* With a size, writes through str the address of a new block of size bytes below 4 GiB. With size
 * 0, lets go of the string that str names and sets that address to 0. Blocks come from one arena
 * that is used again from its start once full, so letting go frees nothing. */
void CreateSingleString(uint32_t *str, uint32_t size)
{
    char *block;

    if (!str)
        return;
    if (size == 0) {
        *str = 0;
        return;
    }
    if (size > ARENA) {
        block = low_block(size);
    } else {
        if (!arena)
            arena = low_block(ARENA);
        if (used + size > ARENA)
            used = 0;
        block = arena ? arena + used : NULL;
        if (block)
            used += size;
    }
    *str = (uint32_t)(uintptr_t)block;
}
