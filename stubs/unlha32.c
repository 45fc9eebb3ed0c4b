/*
 * Stand-in for Unlha32.dll, the Windows LHA archiver that GetInfoUtility.wkFolderArc calls.
 * Built as libUnlha32.so beside the program, where Mono finds it for Lib "Unlha32".
 * It takes the one command the program sends, a "<archive>" -x -r "<folder>\", and writes a
 * real LHA archive of the folder, recursively, with paths relative to the folder, every file
 * stored (-lh0-) under level-2 headers. Backslashes in the paths are read as '/'.
 * Returns 0 on success and non-zero on failure, as Unlha does.
 */
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>

static unsigned short crc16(unsigned short crc, const unsigned char *p, size_t n)
{
    while (n--) {
        crc ^= *p++;
        for (int i = 0; i < 8; i++)
            crc = (crc & 1) ? (crc >> 1) ^ 0xA001 : crc >> 1;
    }
    return crc;
}

static void put16(unsigned char *p, unsigned v) { p[0] = v & 0xff; p[1] = (v >> 8) & 0xff; }
static void put32(unsigned char *p, unsigned long v) { put16(p, v & 0xffff); put16(p + 2, (v >> 16) & 0xffff); }

/* One entry: a directory (-lhd-) or a stored file (-lh0-); rel is the path below the folder. */
static int write_entry(FILE *out, const char *full, const char *rel, const struct stat *st)
{
    int is_dir = S_ISDIR(st->st_mode);
    unsigned char *data = NULL;
    size_t size = 0;
    if (!is_dir) {
        FILE *in = fopen(full, "rb");
        if (!in) return 1;
        size = (size_t)st->st_size;
        data = malloc(size ? size : 1);
        if (!data || fread(data, 1, size, in) != size) { fclose(in); free(data); return 1; }
        fclose(in);
    }
    /* Split rel into its folder part (0xFF-separated, 0xFF-terminated) and its file name. */
    char dir[4096] = "", name[1024] = "";
    const char *slash = strrchr(rel, '/');
    if (is_dir) {
        snprintf(dir, sizeof dir, "%s/", rel);
    } else if (slash) {
        snprintf(dir, sizeof dir, "%.*s/", (int)(slash - rel), rel);
        snprintf(name, sizeof name, "%s", slash + 1);
    } else {
        snprintf(name, sizeof name, "%s", rel);
    }
    for (char *c = dir; *c; c++) if (*c == '/') *c = (char)0xFF;
    size_t dlen = strlen(dir), nlen = strlen(name);

    unsigned char h[8192];
    size_t pos = 26;
    memcpy(h + 2, is_dir ? "-lhd-" : "-lh0-", 5);
    put32(h + 7, size);
    put32(h + 11, size);
    put32(h + 15, (unsigned long)st->st_mtime);
    h[19] = is_dir ? 0x10 : 0x20;
    h[20] = 2;
    put16(h + 21, data ? crc16(0, data, size) : 0);
    h[23] = 'U';
    put16(h + 24, 5);                 /* common header: header CRC, filled in below */
    h[pos] = 0x00; put16(h + pos + 1, 0); put16(h + pos + 3, 3 + nlen);
    size_t crc_at = pos + 1;
    pos += 5;
    h[pos] = 0x01; memcpy(h + pos + 1, name, nlen); put16(h + pos + 1 + nlen, dlen ? 3 + dlen : 0);
    pos += 3 + nlen;
    if (dlen) {
        h[pos] = 0x02; memcpy(h + pos + 1, dir, dlen); put16(h + pos + 1 + dlen, 0);
        pos += 3 + dlen;
    }
    put16(h, pos);
    put16(h + crc_at, crc16(0, h, pos));
    int failed = fwrite(h, 1, pos, out) != pos || (size && fwrite(data, 1, size, out) != size);
    free(data);
    return failed;
}

static int add_folder(FILE *out, const char *base, const char *rel)
{
    char path[4096];
    snprintf(path, sizeof path, "%s%s", base, rel);
    DIR *d = opendir(path);
    if (!d) return 1;
    struct dirent *e;
    int failed = 0;
    while (!failed && (e = readdir(d))) {
        if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
        char child_rel[4096], child[8192];
        snprintf(child_rel, sizeof child_rel, "%s%s%s", rel, *rel ? "/" : "", e->d_name);
        snprintf(child, sizeof child, "%s%s", base, child_rel);
        struct stat st;
        if (stat(child, &st)) { failed = 1; break; }
        failed = write_entry(out, child, child_rel, &st);
        if (!failed && S_ISDIR(st.st_mode)) failed = add_folder(out, base, child_rel);
    }
    closedir(d);
    return failed;
}

/* Splits the command line into words; a word in double quotes may hold spaces. */
static int split(const char *cmd, char words[][4096], int max)
{
    int n = 0;
    while (*cmd && n < max) {
        while (*cmd == ' ') cmd++;
        if (!*cmd) break;
        char *w = words[n++];
        int quoted = (*cmd == '"');
        if (quoted) cmd++;
        while (*cmd && (quoted ? *cmd != '"' : *cmd != ' ')) {
            *w++ = (*cmd == '\\') ? '/' : *cmd;
            cmd++;
        }
        *w = 0;
        if (*cmd == '"') cmd++;
    }
    return n;
}

unsigned short UnlhaGetVersion(void) { return 100; }

int UnlhaGetRunning(void) { return 0; }

int Unlha(int hwnd, const char *cmdline, char *output, int size)
{
    (void)hwnd; (void)output; (void)size;
    static char words[8][4096];
    int n = split(cmdline ? cmdline : "", words, 8);
    const char *archive = NULL, *folder = NULL;
    if (n < 3 || strcmp(words[0], "a")) return 1;
    for (int i = 1; i < n; i++) {
        if (words[i][0] == '-') continue;
        if (!archive) archive = words[i]; else folder = words[i];
    }
    if (!archive || !folder) return 1;
    char base[4096];
    snprintf(base, sizeof base, "%s%s", folder, folder[strlen(folder) - 1] == '/' ? "" : "/");
    FILE *out = fopen(archive, "wb");
    if (!out) return 1;
    int failed = add_folder(out, base, "");
    failed |= fputc(0, out) == EOF;
    failed |= fclose(out) != 0;
    return failed;
}
