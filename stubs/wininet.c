/* Stand-in for Windows' wininet.dll: only InternetCheckConnectionA, which cleansync calls.
   Mono finds it for "wininet.dll" as libwininet.so beside the program.
   It answers whether a TCP connection to the url's host and port (80 when none is given) succeeds. */
#include <netdb.h>
#include <stdio.h>
#include <string.h>
#include <sys/socket.h>
#include <unistd.h>

int InternetCheckConnectionA(const char *url, unsigned int flags, unsigned int reserved)
{
    char host[256], port[16] = "80";
    const char *start, *end, *colon;
    struct addrinfo hints, *found, *each;
    int connected = 0;

    (void)flags;
    (void)reserved;
    if (url == NULL)
        return 0;
    start = strstr(url, "://");
    start = start ? start + 3 : url;
    end = start + strcspn(start, "/?#");
    colon = memchr(start, ':', end - start);
    if (colon != NULL) {
        snprintf(port, sizeof port, "%.*s", (int)(end - colon - 1), colon + 1);
        end = colon;
    }
    if (end == start || end - start >= (long)sizeof host)
        return 0;
    snprintf(host, sizeof host, "%.*s", (int)(end - start), start);

    memset(&hints, 0, sizeof hints);
    hints.ai_family = AF_UNSPEC;
    hints.ai_socktype = SOCK_STREAM;
    if (getaddrinfo(host, port, &hints, &found) != 0)
        return 0;
    for (each = found; each != NULL && !connected; each = each->ai_next) {
        int s = socket(each->ai_family, each->ai_socktype, each->ai_protocol);
        if (s < 0)
            continue;
        connected = connect(s, each->ai_addr, each->ai_addrlen) == 0;
        close(s);
    }
    freeaddrinfo(found);
    return connected;
}
