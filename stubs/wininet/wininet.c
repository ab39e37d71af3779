/* Stand-in for Windows' wininet.dll: InternetCheckConnectionA resolves the URL's host and tries a
   TCP connection to its port (80 for http, 443 for https, or the one given), 3 seconds at most. */
#include <errno.h>
#include <netdb.h>
#include <poll.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <fcntl.h>
#include <unistd.h>
#include <sys/socket.h>

/* The DWORD arguments are 32-bit; a caller that passes them as 64-bit values works too. */
int InternetCheckConnectionA(const char *url, unsigned int flags, unsigned int reserved)
{
    char host[256], port[8] = "80";
    const char *p, *s;
    size_t n;
    struct addrinfo hints = {0}, *res, *ai;
    int ok = 0;

    if (!url)
        return 0;
    if (!strncasecmp(url, "https://", 8))
        strcpy(port, "443");
    p = (s = strstr(url, "://")) ? s + 3 : url;
    n = strcspn(p, ":/?#");
    if (n == 0 || n >= sizeof host)
        return 0;
    memcpy(host, p, n);
    host[n] = 0;
    if (p[n] == ':')
        snprintf(port, sizeof port, "%.*s", (int)strspn(p + n + 1, "0123456789"), p + n + 1);
    hints.ai_socktype = SOCK_STREAM;
    if (getaddrinfo(host, port, &hints, &res) != 0)
        return 0;
    for (ai = res; ai && !ok; ai = ai->ai_next) {
        int fd = socket(ai->ai_family, ai->ai_socktype, ai->ai_protocol), err = 0;
        socklen_t len = sizeof err;
        struct pollfd pfd = { fd, POLLOUT, 0 };
        if (fd < 0)
            continue;
        fcntl(fd, F_SETFL, O_NONBLOCK);
        if (connect(fd, ai->ai_addr, ai->ai_addrlen) == 0)
            ok = 1;
        else if (errno == EINPROGRESS && poll(&pfd, 1, 3000) == 1 && getsockopt(fd, SOL_SOCKET, SO_ERROR, &err, &len) == 0)
            ok = (err == 0);
        close(fd);
    }
    freeaddrinfo(res);
    return ok;
}
