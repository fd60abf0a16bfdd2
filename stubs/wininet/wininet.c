/* Stand-in for wininet.dll's InternetGetConnectedState, which 033 (SafeNativeMethods) declares with
 * Lib "wininet.dll". Built as libwininet.so, which Mono loads for "wininet.dll" on Linux. It answers as this
 * machine's network is: connected through its LAN when the kernel's routing table (/proc/net/route) has a
 * default route on an interface that is up, else not connected. */
#include <stdio.h>

#define INTERNET_CONNECTION_LAN 0x02
#define RTF_UP 0x0001

int InternetGetConnectedState(int *flags, int reserved) {
    char line[256], iface[64];
    unsigned long dest, gateway;
    unsigned int route_flags;
    int connected = 0;
    FILE *f = fopen("/proc/net/route", "r");
    if (f) {
        fgets(line, sizeof line, f);  /* the header */
        while (!connected && fgets(line, sizeof line, f))
            if (sscanf(line, "%63s %lx %lx %x", iface, &dest, &gateway, &route_flags) == 4)
                connected = dest == 0 && (route_flags & RTF_UP);
        fclose(f);
    }
    if (flags) *flags = connected ? INTERNET_CONNECTION_LAN : 0;
    return connected;
}
