/* Stand-in for Windows' WIM filter driver (drivers\wimmount.sys) as it presents a mounted image: the image
   lies on NTFS, where a name matches in any case. "wimmount <backing folder> <mount folder>" shows the
   backing folder (where the image was extracted) at the mount folder through FUSE (Debian's libfuse3) and
   goes to the background once mounted; "fusermount3 -u <mount folder>" ends it. Each part of a path is
   used as written when it exists, else the entry whose name differs from it only in case; a new file or
   folder takes the name as written. Everything else is handed on to the backing folder as it is.
   The build puts it at /drivers/wimmount, beside the drivers/wimmount.sys placeholder the program checks for;
   the wimgapi and Dism stand-ins start it. */
#define FUSE_USE_VERSION 31
#define _GNU_SOURCE
#include <dirent.h>
#include <errno.h>
#include <fcntl.h>
#include <fuse3/fuse.h>
#include <limits.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <sys/statvfs.h>
#include <unistd.h>

static char root[PATH_MAX];

/* The backing path of p; 0, or -ENAMETOOLONG. */
static int real(const char *p, char *out)
{
    size_t n = strlen(root), len;
    struct stat st;
    DIR *d;
    struct dirent *e;

    memcpy(out, root, n + 1);
    for (; *p; p += len) {
        while (*p == '/')
            p++;
        if (!(len = strcspn(p, "/")))
            break;
        if (n + len + 2 > PATH_MAX)
            return -ENAMETOOLONG;
        sprintf(out + n, "/%.*s", (int)len, p);
        if (lstat(out, &st) != 0) {
            out[n] = 0;
            d = opendir(out);
            out[n] = '/';
            while (d && (e = readdir(d)))
                if (strlen(e->d_name) == len && strncasecmp(e->d_name, p, len) == 0) {
                    memcpy(out + n + 1, e->d_name, len);
                    break;
                }
            if (d)
                closedir(d);
        }
        n += len + 1;
    }
    return 0;
}

#define REAL(p, r) char r[PATH_MAX]; { int err_ = real(p, r); if (err_) return err_; }
#define RET(x) return (x) == -1 ? -errno : 0

static void *fs_init(struct fuse_conn_info *conn, struct fuse_config *cfg)
{
    /* no caching of names or attributes: another spelling of a name is another entry to the kernel */
    cfg->entry_timeout = cfg->attr_timeout = cfg->negative_timeout = 0;
    cfg->hard_remove = 1;
    return NULL;
}

static int fs_getattr(const char *p, struct stat *st, struct fuse_file_info *fi)
{
    REAL(p, r);
    RET(fi ? fstat(fi->fh, st) : lstat(r, st));
}

static int fs_readdir(const char *p, void *buf, fuse_fill_dir_t fill, off_t off, struct fuse_file_info *fi, enum fuse_readdir_flags fl)
{
    DIR *d;
    struct dirent *e;
    REAL(p, r);
    if (!(d = opendir(r)))
        return -errno;
    while ((e = readdir(d)))
        fill(buf, e->d_name, NULL, 0, 0);
    closedir(d);
    return 0;
}

static int fs_open(const char *p, struct fuse_file_info *fi)
{
    int fd;
    REAL(p, r);
    if ((fd = open(r, fi->flags)) == -1)
        return -errno;
    fi->fh = fd;
    return 0;
}

static int fs_create(const char *p, mode_t mode, struct fuse_file_info *fi)
{
    int fd;
    REAL(p, r);
    if ((fd = open(r, fi->flags | O_CREAT, mode)) == -1)
        return -errno;
    fi->fh = fd;
    return 0;
}

static int fs_read(const char *p, char *buf, size_t n, off_t off, struct fuse_file_info *fi)
{
    ssize_t got = pread(fi->fh, buf, n, off);
    return got == -1 ? -errno : got;
}

static int fs_write(const char *p, const char *buf, size_t n, off_t off, struct fuse_file_info *fi)
{
    ssize_t put = pwrite(fi->fh, buf, n, off);
    return put == -1 ? -errno : put;
}

static int fs_release(const char *p, struct fuse_file_info *fi)
{
    close(fi->fh);
    return 0;
}

static int fs_fsync(const char *p, int datasync, struct fuse_file_info *fi)
{
    RET(datasync ? fdatasync(fi->fh) : fsync(fi->fh));
}

static int fs_truncate(const char *p, off_t size, struct fuse_file_info *fi)
{
    REAL(p, r);
    RET(fi ? ftruncate(fi->fh, size) : truncate(r, size));
}

static int fs_mkdir(const char *p, mode_t mode) { REAL(p, r); RET(mkdir(r, mode)); }
static int fs_unlink(const char *p) { REAL(p, r); RET(unlink(r)); }
static int fs_rmdir(const char *p) { REAL(p, r); RET(rmdir(r)); }
static int fs_chmod(const char *p, mode_t mode, struct fuse_file_info *fi) { REAL(p, r); RET(chmod(r, mode)); }
static int fs_chown(const char *p, uid_t u, gid_t g, struct fuse_file_info *fi) { REAL(p, r); RET(lchown(r, u, g)); }
static int fs_utimens(const char *p, const struct timespec tv[2], struct fuse_file_info *fi) { REAL(p, r); RET(utimensat(AT_FDCWD, r, tv, AT_SYMLINK_NOFOLLOW)); }
static int fs_statfs(const char *p, struct statvfs *st) { REAL(p, r); RET(statvfs(r, st)); }
static int fs_symlink(const char *to, const char *p) { REAL(p, r); RET(symlink(to, r)); }

static int fs_readlink(const char *p, char *buf, size_t n)
{
    ssize_t got;
    REAL(p, r);
    if ((got = readlink(r, buf, n - 1)) == -1)
        return -errno;
    buf[got] = 0;
    return 0;
}

static int fs_rename(const char *from, const char *to, unsigned int flags)
{
    REAL(from, a);
    REAL(to, b);
    RET(renameat2(AT_FDCWD, a, AT_FDCWD, b, flags));
}

static int fs_link(const char *from, const char *to)
{
    REAL(from, a);
    REAL(to, b);
    RET(link(a, b));
}

static const struct fuse_operations ops = {
    .init = fs_init, .getattr = fs_getattr, .readdir = fs_readdir, .open = fs_open, .create = fs_create,
    .read = fs_read, .write = fs_write, .release = fs_release, .fsync = fs_fsync, .truncate = fs_truncate,
    .mkdir = fs_mkdir, .unlink = fs_unlink, .rmdir = fs_rmdir, .rename = fs_rename, .chmod = fs_chmod,
    .chown = fs_chown, .utimens = fs_utimens, .statfs = fs_statfs, .symlink = fs_symlink,
    .readlink = fs_readlink, .link = fs_link,
};

int main(int argc, char *argv[])
{
    char *args[] = { argv[0], "-o", "allow_other,default_permissions,fsname=wimmount", argc > 2 ? argv[2] : "", NULL };
    if (argc != 3 || !realpath(argv[1], root)) {
        fprintf(stderr, "usage: wimmount <backing folder> <mount folder>\n");
        return 1;
    }
    closefrom(3); /* the starter's open files are not the file system's to keep */
    return fuse_main(4, args, &ops, NULL);
}
