/* Stand-in for mcHID.dll, the Windows-only USB HID driver, and for the LED matrix display board
 * behind it; neither can be had here. Mono loads it as libmcHID.so for Lib "mcHID.dll".
 * Two devices: the board (vendor 0x1989, product 0x0001), plugged in while the file named by
 * MCHID_BOARD exists, and one other HID device, always plugged in. Events reach the host window
 * the way Mono takes a posted window message: an X ClientMessage of type _SWF_PostMessageAtom.
 * The board asks for a message with an input report (byte 1 = 1, byte 3 = 1 once a default was
 * stored) and appends each message it is sent to its MCHID_BOARD file, one line each.
 * Build: gcc -shared -fPIC -o stubs/libmcHID.so stubs/mcHID.c -lX11 -lpthread */
#include <X11/Xlib.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define WM_HID_EVENT (0x8000 + 200)
enum { NOTIFY_PLUGGED = 1, NOTIFY_UNPLUGGED, NOTIFY_CHANGED, NOTIFY_READ };
enum { BOARD = 1, OTHER = 2 };
static const int vendor[] = { 0, 0x1989, 0x04D8 }, product[] = { 0, 0x0001, 0x0033 };

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_t thread;
static int running, plugged, notify, waiting, pending, stored;
static unsigned char report[65];
static long window;

static int board_present(void)
{
    const char *path = getenv("MCHID_BOARD");
    return path && access(path, F_OK) == 0;
}

static void post(Display *d, Atom atom, long event, long handle)
{
    XEvent e;
    memset(&e, 0, sizeof e);
    e.xclient.type = ClientMessage;
    e.xclient.window = window;
    e.xclient.message_type = atom;
    e.xclient.format = 32;
    e.xclient.data.l[0] = window;
    e.xclient.data.l[1] = WM_HID_EVENT;
    e.xclient.data.l[2] = event;
    e.xclient.data.l[3] = handle;
    XSendEvent(d, window, False, 0, &e);
    XFlush(d);
}

/* Posts the plug events, then asks for a message whenever the board is free to take one. */
static void *watch(void *unused)
{
    Display *d = XOpenDisplay(NULL);
    Atom atom = XInternAtom(d, "_SWF_PostMessageAtom", False);
    post(d, atom, NOTIFY_PLUGGED, OTHER);
    for (int first = 1;; first = 0) {
        pthread_mutex_lock(&lock);
        if (!running) {
            pthread_mutex_unlock(&lock);
            break;
        }
        int now = board_present();
        if (now != plugged || first) {
            if (now != plugged)
                waiting = pending = 0;
            plugged = now;
            if (now || !first)
                post(d, atom, now ? NOTIFY_PLUGGED : NOTIFY_UNPLUGGED, BOARD);
            post(d, atom, NOTIFY_CHANGED, 0);
        }
        if (plugged && notify && !waiting) {
            memset(report, 0, sizeof report);
            report[1] = 1;
            report[3] = stored;
            stored = 0;
            waiting = pending = 1;
            post(d, atom, NOTIFY_READ, BOARD);
        }
        pthread_mutex_unlock(&lock);
        usleep(100000);
    }
    XCloseDisplay(d);
    return unused;
}

int hidConnect(intptr_t win)
{
    pthread_mutex_lock(&lock);
    window = (long)win;
    plugged = notify = waiting = pending = stored = 0;
    running = 1;
    pthread_mutex_unlock(&lock);
    return pthread_create(&thread, NULL, watch, NULL) == 0;
}

int hidDisconnect(void)
{
    pthread_mutex_lock(&lock);
    int was = running;
    running = 0;
    pthread_mutex_unlock(&lock);
    if (was)
        pthread_join(thread, NULL);
    return was;
}

int hidGetHandle(int vendorID, int productID)
{
    pthread_mutex_lock(&lock);
    int handle = 0;
    if (vendorID == vendor[OTHER] && productID == product[OTHER])
        handle = OTHER;
    else if (vendorID == vendor[BOARD] && productID == product[BOARD] && plugged)
        handle = BOARD;
    pthread_mutex_unlock(&lock);
    return handle;
}

int hidGetVendorID(int handle)
{
    return handle == BOARD || handle == OTHER ? vendor[handle] : 0;
}

int hidGetProductID(int handle)
{
    return handle == BOARD || handle == OTHER ? product[handle] : 0;
}

void hidSetReadNotify(int handle, int value)
{
    pthread_mutex_lock(&lock);
    if (handle == BOARD)
        notify = value;
    pthread_mutex_unlock(&lock);
}

int hidRead(int handle, unsigned char *data)
{
    pthread_mutex_lock(&lock);
    int ok = handle == BOARD && pending;
    if (ok) {
        memcpy(data, report, sizeof report);
        pending = 0;
    }
    pthread_mutex_unlock(&lock);
    return ok;
}

/* The board shows the text of an output report: byte 2 the default flag, byte 3 the length. */
int hidWriteEx(int vendorID, int productID, unsigned char *data)
{
    pthread_mutex_lock(&lock);
    int ok = vendorID == vendor[BOARD] && productID == product[BOARD] && plugged;
    FILE *f = ok ? fopen(getenv("MCHID_BOARD"), "a") : NULL;
    if (f) {
        int len = data[3] > 61 ? 61 : data[3]; /* bytes 4 to 64 */
        fprintf(f, "%s%.*s\n", data[2] == 1 ? "default: " : "", len, (const char *)data + 4);
        fclose(f);
        stored = data[2] == 1;
        waiting = 0;
    }
    pthread_mutex_unlock(&lock);
    return f != NULL;
}
