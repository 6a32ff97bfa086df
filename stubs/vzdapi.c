/*
 * Stand-in for the chat world's client, a Windows program that is not rebuilt here. It lets
 * Master Mind Hoster run under Mono: the program reaches it as vzdapi.dll (libvzdapi.so beside
 * the program) and, through the dllmap entries of app.config, as user32.
 *
 * The world's chat is a UTF-8 text file, one message a line, newest last: VZ_CHAT names it
 * (chat.txt in the current folder by default). The host's avatar is VZ_AVATAR (Host by default).
 * Avatars named in VZ_AWAY (names separated by commas) are not in the world: an ESP to one of
 * them is not delivered, and the client's "ESP Mail" window opens for it instead, with the
 * buttons "Send" and "Cancel".
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define GW_HWNDNEXT 2
#define GW_CHILD 5
#define WM_GETTEXT 0x0D
#define WM_GETTEXTLENGTH 0x0E
#define WM_LBUTTONDOWN 0x201
#define WM_LBUTTONUP 0x202
#define MAIL 16

/* The "ESP Mail" window has the handle MAIL, its "Send" button MAIL + 1 and its "Cancel" button
 * MAIL + 2. One is open at a time, for the avatar of the last ESP not delivered. */
static char mail_to[256];
static int mail_open;
static int mail_down;

static const char *setting(const char *name, const char *fallback)
{
    const char *value = getenv(name);
    return value && *value ? value : fallback;
}

static const char *chat_path(void)
{
    return setting("VZ_CHAT", "chat.txt");
}

static void append_line(const char *speaker, const char *text)
{
    FILE *chat = fopen(chat_path(), "a");
    if (!chat)
        return;
    fprintf(chat, "%s: %s\n", speaker, text);
    fclose(chat);
}

/* Mono copies each string argument of a Declare back after the call, reading as many bytes as
 * the string had characters. A character of two or more UTF-8 bytes (the "³" that ends the
 * ESPs) would be cut there and throw, so each string received is rewritten in place with one
 * byte a character: ASCII stays and any other character becomes '?'. */
static void one_byte_per_character(char *text)
{
    unsigned char *read = (unsigned char *)text, *write = read;
    while (*read) {
        if (*read < 0x80) {
            *write++ = *read++;
        } else {
            *write++ = '?';
            read++;
            while ((*read & 0xC0) == 0x80)
                read++;
        }
    }
    *write = 0;
}

static int is_away(const char *avatar)
{
    const char *away = setting("VZ_AWAY", "");
    size_t length = strlen(avatar);
    while (*away) {
        const char *end = strchr(away, ',');
        size_t name = end ? (size_t)(end - away) : strlen(away);
        if (name == length && strncmp(away, avatar, length) == 0)
            return 1;
        away += name + (end ? 1 : 0);
    }
    return 0;
}

int DapiStart(char *appName)
{
    one_byte_per_character(appName);
    return 1;
}

int DapiStop(void)
{
    return 0;
}

int DapiIsVZThere(void)
{
    FILE *chat = fopen(chat_path(), "r");
    if (!chat)
        return 0;
    fclose(chat);
    return 1;
}

/* Returns the chat's newest (length - 1) characters in memory that Mono frees. */
char *DapiGetText(char *buffer, int length, int timeout)
{
    FILE *chat = fopen(chat_path(), "rb");
    char *text = NULL, *start;
    long size = 0, characters = 0;
    (void)buffer;
    (void)timeout;
    if (chat) {
        fseek(chat, 0, SEEK_END);
        size = ftell(chat);
        fseek(chat, 0, SEEK_SET);
    }
    text = malloc(size + 1);
    if (chat) {
        size = (long)fread(text, 1, size, chat);
        fclose(chat);
    }
    text[size] = 0;
    start = text + size;
    while (start > text && characters < length - 1) {
        start--;
        if ((*(unsigned char *)start & 0xC0) != 0x80)
            characters++;
    }
    memmove(text, start, strlen(start) + 1);
    return text;
}

int DapiSpeak(char *txt, int timeout)
{
    (void)timeout;
    append_line(setting("VZ_AVATAR", "Host"), txt);
    one_byte_per_character(txt);
    return 1;
}

int DapiESP(char *avatar, char *txt, int timeout)
{
    char speaker[300];
    (void)timeout;
    if (is_away(avatar)) {
        snprintf(mail_to, sizeof mail_to, "%s", avatar);
        mail_open = 1;
        mail_down = 0;
        one_byte_per_character(avatar);
        one_byte_per_character(txt);
        return 0;
    }
    snprintf(speaker, sizeof speaker, "ESP to %s", avatar);
    append_line(speaker, txt);
    one_byte_per_character(avatar);
    one_byte_per_character(txt);
    return 1;
}

intptr_t FindWindowA(char *className, char *windowName)
{
    (void)className;
    return mail_open && windowName && strcmp(windowName, "ESP Mail") == 0 ? MAIL : 0;
}

intptr_t GetWindow(intptr_t hwnd, unsigned int cmd)
{
    if (!mail_open)
        return 0;
    if ((cmd == GW_CHILD && hwnd == MAIL) || (cmd == GW_HWNDNEXT && hwnd == MAIL + 1))
        return hwnd + 1;
    return 0;
}

intptr_t SendMessage(intptr_t hwnd, int msg, intptr_t wParam, intptr_t lParam)
{
    int part = (int)(hwnd - MAIL);
    const char *caption = part == 1 ? "Send" : part == 2 ? "Cancel" : "ESP Mail";
    char line[300];
    if (!mail_open || part < 0 || part > 2)
        return 0;
    switch (msg) {
    case WM_GETTEXTLENGTH:
        return (intptr_t)strlen(caption);
    case WM_GETTEXT:
        snprintf((char *)lParam, (size_t)(int)wParam, "%s", caption);
        return (intptr_t)strlen((char *)lParam);
    case WM_LBUTTONDOWN:
        mail_down = part;
        return 0;
    case WM_LBUTTONUP:
        if (part == 2 && mail_down == 2) {
            mail_open = 0;
            snprintf(line, sizeof line, "ESP Mail to %s was cancelled", mail_to);
            append_line("<system>", line);
        }
        mail_down = 0;
        return 0;
    }
    return 0;
}

int PostMessageA(intptr_t hwnd, int msg, int wParam, int lParam)
{
    return (int)SendMessage(hwnd, msg, wParam, lParam);
}
