/* Stand-in for Windows' wimgapi.dll (NormeBex\wimgapi.dll): the WIM entry points the program calls,
   done by libwim. A mounted image is extracted into the backing folder M.wimmount.d beside the mount
   folder M, which the WIM filter driver's stand-in (/drivers/wimmount, stubs/wimmount) then shows at M
   with names matched in any case; the sibling file M.wimmount records the mount (line 1 the .wim path,
   line 2 the 1-based image index, line 3 rw or ro). Unmounting stops the driver (fusermount3 -u); with
   commit it writes the backing folder back into that image of the .wim; either way the backing folder
   and the record are removed. Also LocalFree (kernel32), which frees the buffer WIMGetImageInformation
   returns. */
#define _GNU_SOURCE
#include <dirent.h>
#include <ftw.h>
#include <spawn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/wait.h>
#include <unistd.h>
#include <wimlib.h>

typedef unsigned short wchar16;
typedef struct handle {
    WIMStruct *wim;          /* a WIM file handle */
    char *path;              /* its .wim path */
    int backed;              /* whether the .wim exists on disk yet */
    struct handle *parent;   /* an image handle: its WIM file handle and image index */
    int index;
} handle;

/* A Windows path (UTF-16) as a Linux path: \ becomes /, and each part that does not exist as
   written is matched without regard to case, as Windows does. */
static char *winpath(const wchar16 *w)
{
    char *s, *out, *p, *q;
    size_t n = 0;
    int i;

    if (!w)
        return NULL;
    for (i = 0; w[i]; i++)
        ;
    s = malloc(i * 3 + 1);
    for (i = 0; w[i]; i++) {
        unsigned c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c == '\\')
            c = '/';
        if (c < 0x80) s[n++] = c;
        else if (c < 0x800) { s[n++] = 0xC0 | c >> 6; s[n++] = 0x80 | (c & 63); }
        else if (c < 0x10000) { s[n++] = 0xE0 | c >> 12; s[n++] = 0x80 | (c >> 6 & 63); s[n++] = 0x80 | (c & 63); }
        else { s[n++] = 0xF0 | c >> 18; s[n++] = 0x80 | (c >> 12 & 63); s[n++] = 0x80 | (c >> 6 & 63); s[n++] = 0x80 | (c & 63); }
    }
    s[n] = 0;
    if (access(s, F_OK) == 0 || s[0] != '/')
        return s;
    out = calloc(1, n + 2);
    for (p = s; *p; p = q) {
        struct stat st;
        DIR *d;
        struct dirent *e = NULL;
        size_t len = strlen(out);
        q = p + 1 + strcspn(p + 1, "/");
        sprintf(out + len, "%.*s", (int)(q - p), p);
        if (stat(out, &st) == 0)
            continue;
        out[len] = 0;
        d = opendir(len ? out : "/");
        while (d && (e = readdir(d)) && (strlen(e->d_name) != (size_t)(q - p - 1) || strncasecmp(e->d_name, p + 1, q - p - 1)))
            ;
        sprintf(out + len, "/%.*s", (int)(q - p - 1), e ? e->d_name : p + 1);
        if (d)
            closedir(d);
    }
    free(s);
    return out;
}

/* the mount folder's name with ext appended */
static char *aside(const char *mount, const char *ext)
{
    char *r;
    size_t n = strlen(mount);
    while (n > 1 && mount[n - 1] == '/')
        n--;
    asprintf(&r, "%.*s%s", (int)n, mount, ext);
    return r;
}

static int unlinkone(const char *path, const struct stat *st, int type, struct FTW *f)
{
    return remove(path);
}

/* Runs a program (looked up on PATH) and waits for it. */
static void run(char *const argv[])
{
    pid_t pid;
    if (posix_spawnp(&pid, argv[0], NULL, NULL, argv, environ) == 0)
        waitpid(pid, NULL, 0);
}

/* whether a file system is mounted at the folder */
static int mounted(const char *dir)
{
    struct stat a, b;
    char *up = aside(dir, "/..");
    int m = stat(dir, &a) == 0 && stat(up, &b) == 0 && a.st_dev != b.st_dev;
    free(up);
    return m;
}

struct cmds { struct wimlib_update_command *c; size_t n; };

static int rootchild(const struct wimlib_dir_entry *e, void *ctx)
{
    struct cmds *x = ctx;
    if (x->c) {
        x->c[x->n].op = WIMLIB_UPDATE_OP_DELETE;
        asprintf(&x->c[x->n].delete_.wim_path, "/%s", e->filename);
        x->c[x->n].delete_.delete_flags = WIMLIB_DELETE_FLAG_RECURSIVE;
    }
    x->n++;
    return 0;
}

void *WIMCreateFile(const wchar16 *wimPath, unsigned desiredAccess, unsigned creationDisposition,
                    unsigned flagsAndAttributes, unsigned compressionType, unsigned creationResult)
{
    static const int ctype[] = { WIMLIB_COMPRESSION_TYPE_NONE, WIMLIB_COMPRESSION_TYPE_XPRESS,
                                 WIMLIB_COMPRESSION_TYPE_LZX, WIMLIB_COMPRESSION_TYPE_LZMS };
    handle *h = calloc(1, sizeof *h);
    int exists, err;

    h->path = winpath(wimPath);
    exists = h->path && access(h->path, F_OK) == 0;
    if (!h->path || (creationDisposition == 1 && exists) || (creationDisposition == 3 && !exists))
        err = 1;
    else if (exists && creationDisposition != 2) {
        err = wimlib_open_wim(h->path, (desiredAccess & 0x40000000) ? WIMLIB_OPEN_FLAG_WRITE_ACCESS : 0, &h->wim);
        h->backed = 1;
    } else
        err = wimlib_create_new_wim(ctype[compressionType & 3], &h->wim);
    if (err) {
        free(h->path);
        free(h);
        return NULL;
    }
    return h;
}

int WIMCloseHandle(handle *h)
{
    if (!h)
        return 0;
    if (!h->parent) {
        wimlib_free(h->wim);
        free(h->path);
    }
    free(h);
    return 1;
}

int WIMSetTemporaryPath(handle *h, const wchar16 *path)
{
    char *p = winpath(path);
    int ok = h && p && access(p, W_OK) == 0;
    free(p);
    return ok;
}

int WIMGetImageCount(handle *h)
{
    struct wimlib_wim_info info;
    if (!h || h->parent || wimlib_get_wim_info(h->wim, &info))
        return 0;
    return info.image_count;
}

void *WIMLoadImage(handle *hWim, int imageIndex)
{
    handle *h;
    if (imageIndex < 1 || imageIndex > WIMGetImageCount(hWim))
        return NULL;
    h = calloc(1, sizeof *h);
    h->parent = hWim;
    h->wim = hWim->wim;
    h->index = imageIndex;
    return h;
}

/* The XML information as wimgapi gives it: UTF-16LE with a byte order mark, the whole <WIM> document
   for a WIM file handle, the image's own <IMAGE INDEX="n"> element for an image handle. */
int WIMGetImageInformation(handle *h, void **pvImageInfo, unsigned *cbImageInfo)
{
    void *buf;
    size_t size, n, i, from = 0, to, k;
    wchar16 *x, *out;
    char start[32];
    const char *want = start;

    if (!h || wimlib_get_xml_data(h->wim, &buf, &size))
        return 0;
    x = buf;
    n = size / 2;
    if (n && x[0] == 0xFEFF)
        from = 1;
    to = n;
    if (h->parent) {
        snprintf(start, sizeof start, "<IMAGE INDEX=\"%d\">", h->index);
        for (i = from, from = to = 0; i < n && !to; i++) {
            for (k = 0; want[k] && i + k < n && x[i + k] == (unsigned char)want[k]; k++)
                ;
            if (want[k])
                continue;
            if (want == start) {
                from = i;
                want = "</IMAGE>";
            } else
                to = i + k;
        }
    }
    if (from >= to) {
        free(buf);
        return 0;
    }
    out = malloc((to - from + 1) * 2);
    out[0] = 0xFEFF;
    memcpy(out + 1, x + from, (to - from) * 2);
    free(buf);
    *pvImageInfo = out;
    *cbImageInfo = (to - from + 1) * 2;
    return 1;
}

void *LocalFree(void *hMem)
{
    free(hMem);
    return NULL;
}

int WIMExportImage(handle *hImage, handle *hWim, int exportFlags)
{
    if (!hImage || !hImage->parent || !hWim || hWim->parent ||
        wimlib_export_image(hImage->wim, hImage->index, hWim->wim, NULL, NULL, 0))
        return 0;
    if (hWim->backed)
        return wimlib_overwrite(hWim->wim, 0, 0) == 0;
    if (wimlib_write(hWim->wim, hWim->path, WIMLIB_ALL_IMAGES, 0, 0))
        return 0;
    wimlib_free(hWim->wim);
    hWim->backed = 1;
    return wimlib_open_wim(hWim->path, WIMLIB_OPEN_FLAG_WRITE_ACCESS, &hWim->wim) == 0;
}

int WIMMountImage(const wchar16 *mountPath, const wchar16 *wimFileName, int imageIndex, const wchar16 *tempPath)
{
    char *mount = winpath(mountPath), *path = winpath(wimFileName), *rec = NULL, *full = NULL, *back = NULL;
    WIMStruct *wim = NULL;
    struct wimlib_wim_info info;
    DIR *d;
    struct dirent *e;
    FILE *f;
    int ok = 0, used = 0;

    if (!mount || !path || access(rec = aside(mount, ".wimmount"), F_OK) == 0 || !(full = realpath(path, NULL)) ||
        wimlib_open_wim(full, 0, &wim) || wimlib_get_wim_info(wim, &info) ||
        imageIndex < 1 || imageIndex > info.image_count)
        goto done;
    mkdir(mount, 0755);
    if (!(d = opendir(mount)))
        goto done;
    while ((e = readdir(d)))
        used |= strcmp(e->d_name, ".") && strcmp(e->d_name, "..");
    closedir(d);
    if (used)
        goto done;
    /* a backing folder without a record is left over: it goes first */
    back = aside(mount, ".wimmount.d");
    nftw(back, unlinkone, 16, FTW_DEPTH | FTW_PHYS);
    if (wimlib_extract_image(wim, imageIndex, back, 0) ||
        (run((char *[]){ "/drivers/wimmount", back, mount, NULL }), !mounted(mount))) {
        nftw(back, unlinkone, 16, FTW_DEPTH | FTW_PHYS);
        goto done;
    }
    if (!(f = fopen(rec, "w")))
        goto done;
    fprintf(f, "%s\n%d\nrw\n", full, imageIndex);
    ok = fclose(f) == 0;
done:
    if (wim)
        wimlib_free(wim);
    free(mount); free(path); free(rec); free(full); free(back);
    return ok;
}

int WIMUnmountImage(const wchar16 *mountPath, const wchar16 *wimFileName, int imageIndex, int commitChanges)
{
    char *mount = winpath(mountPath), *rec = NULL, *back = NULL, path[4096], mode[8] = "";
    WIMStruct *wim = NULL;
    struct wimlib_update_command *cmds = NULL;
    size_t count = 0, i;
    int index = 0, ok = 0;
    FILE *f;

    if (!mount)
        goto done;
    run((char *[]){ "fusermount3", "-u", "-q", mount, NULL });
    back = aside(mount, ".wimmount.d");
    if (mounted(mount) || !(f = fopen(rec = aside(mount, ".wimmount"), "r")))
        goto done;
    ok = fscanf(f, "%4095[^\n] %d %7s", path, &index, mode) == 3;
    fclose(f);
    if (!ok)
        goto done;
    if (commitChanges) {
        /* delete everything under the image's root, then add the folder's content there */
        struct cmds x = { NULL, 0 };
        ok = strcmp(mode, "rw") == 0 &&
             wimlib_open_wim(path, WIMLIB_OPEN_FLAG_WRITE_ACCESS, &wim) == 0 &&
             wimlib_iterate_dir_tree(wim, index, WIMLIB_WIM_ROOT_PATH, WIMLIB_ITERATE_DIR_TREE_FLAG_CHILDREN, rootchild, &x) == 0;
        if (ok) {
            count = x.n;
            x.c = cmds = calloc(count + 1, sizeof *cmds);
            x.n = 0;
            ok = wimlib_iterate_dir_tree(wim, index, WIMLIB_WIM_ROOT_PATH, WIMLIB_ITERATE_DIR_TREE_FLAG_CHILDREN, rootchild, &x) == 0;
            cmds[count].op = WIMLIB_UPDATE_OP_ADD;
            cmds[count].add.fs_source_path = back;
            cmds[count].add.wim_target_path = WIMLIB_WIM_ROOT_PATH;
            ok = ok && wimlib_update_image(wim, index, cmds, count + 1, 0) == 0 && wimlib_overwrite(wim, 0, 0) == 0;
            for (i = 0; i < x.n; i++)
                free(cmds[i].delete_.wim_path);
            free(cmds);
        }
        if (wim)
            wimlib_free(wim);
        if (!ok)
            goto done;
    }
    ok = nftw(back, unlinkone, 16, FTW_DEPTH | FTW_PHYS) == 0 && remove(rec) == 0;
done:
    free(mount); free(rec); free(back);
    return ok;
}
