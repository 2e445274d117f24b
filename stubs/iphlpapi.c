/* Stand-in for iphlpapi.dll's SendARP, which Linux lacks: the hardware address of an IPv4 address
 * on a connected network, read from the kernel's neighbour table as ARP fills it. */
#include <stdio.h>
#include <string.h>
#include <unistd.h>
#include <arpa/inet.h>
#include <sys/socket.h>

#define NO_ERROR 0
#define ERROR_BAD_NET_NAME 67
#define ATF_COM 0x02 /* a complete entry */

/* Copies the address of ip from /proc/net/arp into mac; 1 when found. */
static int lookup(unsigned int ip, unsigned char *mac)
{
	char line[256], addr[64], hw[64];
	unsigned int flags;
	int found = 0;
	FILE *f = fopen("/proc/net/arp", "r");
	if (!f)
		return 0;
	fgets(line, sizeof line, f); /* the heading */
	while (!found && fgets(line, sizeof line, f))
		found = sscanf(line, "%63s %*s %x %63s", addr, &flags, hw) == 3 && (flags & ATF_COM)
			&& inet_addr(addr) == ip
			&& sscanf(hw, "%hhx:%hhx:%hhx:%hhx:%hhx:%hhx",
				  &mac[0], &mac[1], &mac[2], &mac[3], &mac[4], &mac[5]) == 6;
	fclose(f);
	return found;
}

/* SrcIP is not used: the kernel chooses the interface. */
int SendARP(unsigned int DestIP, unsigned int SrcIP, unsigned char *pMacAddr, unsigned int *PhyAddrLen)
{
	struct sockaddr_in to = { .sin_family = AF_INET, .sin_port = htons(9) };
	int i, s, sent;
	if (!lookup(DestIP, pMacAddr)) {
		/* One empty datagram makes the kernel ask by ARP; MSG_DONTROUTE keeps it off gateways. */
		to.sin_addr.s_addr = DestIP;
		s = socket(AF_INET, SOCK_DGRAM, 0);
		sent = s >= 0 && sendto(s, "", 0, MSG_DONTROUTE, (struct sockaddr *)&to, sizeof to) == 0;
		if (s >= 0)
			close(s);
		for (i = 0; sent && i < 20 && !lookup(DestIP, pMacAddr); i++)
			usleep(50000);
		if (!sent || i == 20)
			return ERROR_BAD_NET_NAME;
	}
	*PhyAddrLen = 6;
	return NO_ERROR;
}
