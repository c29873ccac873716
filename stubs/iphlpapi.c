/*
 * Stand-in for iphlpapi.dll's GetExtendedTcpTable and GetExtendedUdpTable, as
 * modTCPモニター用モジュール declares and calls them, for running the gadget under Mono on Linux
 * (Mono loads it as libiphlpapi.so from LD_LIBRARY_PATH).
 *
 * It reads the machine's real IPv4 sockets from /proc/net/tcp and /proc/net/udp and finds each
 * socket's owning PID through its inode in /proc/[pid]/fd. Only what the module asks for is served:
 * ipVersion 2 (AF_INET) with TCP_TABLE_OWNER_PID_ALL / UDP_TABLE_OWNER_PID. A call with a null or
 * too small buffer sets the needed size and returns ERROR_INSUFFICIENT_BUFFER. The table is the
 * DWORD count followed by the rows; addresses and ports are in network byte order (the port in the
 * low 16 bits), states are 1..12 as in MIB_TCP_STATE.
 */
#include <arpa/inet.h>
#include <dirent.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define NO_ERROR 0
#define ERROR_INVALID_PARAMETER 87
#define ERROR_INSUFFICIENT_BUFFER 122
#define AF_INET_WIN 2
#define TCP_TABLE_OWNER_PID_ALL 5
#define UDP_TABLE_OWNER_PID 1

typedef unsigned int DWORD;

typedef struct { DWORD state, localAddr, localPort, remoteAddr, remotePort, pid; } TCPROW;
typedef struct { DWORD localAddr, localPort, pid; } UDPROW;

/* /proc/net/tcp "st" (1 ESTABLISHED .. 11 CLOSING) to MIB_TCP_STATE */
static const DWORD tcp_state[] = {0, 5, 3, 4, 6, 7, 11, 1, 8, 10, 2, 9};

/* PID that holds the socket with this inode, 0 when none is found. */
static DWORD pid_of_inode(unsigned long inode)
{
    char want[64], path[300], link[64];
    DIR *proc = opendir("/proc");
    struct dirent *p;
    DWORD found = 0;
    snprintf(want, sizeof want, "socket:[%lu]", inode);
    while (proc && !found && (p = readdir(proc))) {
        DIR *fds;
        struct dirent *fd;
        if (p->d_name[0] < '0' || p->d_name[0] > '9') continue;
        snprintf(path, sizeof path, "/proc/%s/fd", p->d_name);
        if (!(fds = opendir(path))) continue;
        while (!found && (fd = readdir(fds))) {
            ssize_t n;
            snprintf(path, sizeof path, "/proc/%s/fd/%s", p->d_name, fd->d_name);
            n = readlink(path, link, sizeof link - 1);
            if (n <= 0) continue;
            link[n] = '\0';
            if (strcmp(link, want) == 0) found = (DWORD)atoi(p->d_name);
        }
        closedir(fds);
    }
    if (proc) closedir(proc);
    return found;
}

/* Reads /proc/net/<name> into rows of DWORDs: {state, local, lport, remote, rport, pid}. */
static int read_sockets(const char *name, DWORD (**rows)[6])
{
    char path[64], line[512];
    int count = 0, cap = 16;
    FILE *f;
    snprintf(path, sizeof path, "/proc/net/%s", name);
    *rows = malloc(sizeof **rows * cap);
    if (!(f = fopen(path, "r"))) return 0;
    if (!fgets(line, sizeof line, f)) { fclose(f); return 0; }
    while (fgets(line, sizeof line, f)) {
        unsigned int la, lp, ra, rp, st;
        unsigned long inode;
        if (sscanf(line, " %*d: %x:%x %x:%x %x %*x:%*x %*x:%*x %*x %*u %*u %lu",
                   &la, &lp, &ra, &rp, &st, &inode) != 6) continue;
        if (count == cap) *rows = realloc(*rows, sizeof **rows * (cap *= 2));
        (*rows)[count][0] = st < 12 ? tcp_state[st] : 1;
        (*rows)[count][1] = la;   /* already the address's bytes as stored: network order */
        (*rows)[count][2] = htons((unsigned short)lp);
        (*rows)[count][3] = ra;
        (*rows)[count][4] = htons((unsigned short)rp);
        (*rows)[count][5] = inode ? pid_of_inode(inode) : 0;
        count++;
    }
    fclose(f);
    return count;
}

static int check_size(void *table, int *size, int needed)
{
    if (table == NULL || *size < needed) {
        *size = needed;
        return ERROR_INSUFFICIENT_BUFFER;
    }
    *size = needed;
    return NO_ERROR;
}

DWORD GetExtendedTcpTable(void *table, int *size, int sort, int ipVersion, int tblClass, int reserved)
{
    DWORD (*rows)[6];
    int n, rc;
    (void)sort; (void)reserved;
    if (size == NULL || ipVersion != AF_INET_WIN || tblClass != TCP_TABLE_OWNER_PID_ALL)
        return ERROR_INVALID_PARAMETER;
    n = read_sockets("tcp", &rows);
    rc = check_size(table, size, (int)(sizeof(DWORD) + n * sizeof(TCPROW)));
    if (rc == NO_ERROR) {
        TCPROW *out = (TCPROW *)((DWORD *)table + 1);
        *(DWORD *)table = (DWORD)n;
        for (int i = 0; i < n; i++) {
            TCPROW r = {rows[i][0], rows[i][1], rows[i][2], rows[i][3], rows[i][4], rows[i][5]};
            out[i] = r;
        }
    }
    free(rows);
    return rc;
}

DWORD GetExtendedUdpTable(void *table, int *size, int sort, int ipVersion, int tblClass, int reserved)
{
    DWORD (*rows)[6];
    int n, rc;
    (void)sort; (void)reserved;
    if (size == NULL || ipVersion != AF_INET_WIN || tblClass != UDP_TABLE_OWNER_PID)
        return ERROR_INVALID_PARAMETER;
    n = read_sockets("udp", &rows);
    rc = check_size(table, size, (int)(sizeof(DWORD) + n * sizeof(UDPROW)));
    if (rc == NO_ERROR) {
        UDPROW *out = (UDPROW *)((DWORD *)table + 1);
        *(DWORD *)table = (DWORD)n;
        for (int i = 0; i < n; i++) {
            UDPROW r = {rows[i][1], rows[i][2], rows[i][5]};
            out[i] = r;
        }
    }
    free(rows);
    return rc;
}
