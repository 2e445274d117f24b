#!/bin/sh
# The stand-in network that the scan runs in here. As root, and once (a second run changes nothing):
# the network namespace "macfinder" for the program, with the bridge br0 at 10.99.0.1/24, and
# three hosts, the namespaces "macfinder-h1" to "-h3" at 10.99.0.11 to .13 on veth links to br0.
# /etc/netns/macfinder/hosts names .11 and .12 for the program's reverse lookups; .13 has no name.
set -e
N=macfinder
[ -e /run/netns/$N ] || ip netns add $N
ip -n $N link set lo up
ip -n $N link show br0 >/dev/null 2>&1 || ip -n $N link add br0 type bridge
ip -n $N addr replace 10.99.0.1/24 dev br0
ip -n $N link set br0 up
for i in 1 2 3; do
	[ -e /run/netns/$N-h$i ] || ip netns add $N-h$i
	ip -n $N link show h$i >/dev/null 2>&1 || ip -n $N link add h$i type veth peer name eth0 netns $N-h$i
	ip -n $N link set h$i master br0 up
	ip -n $N-h$i link set lo up
	ip -n $N-h$i addr replace 10.99.0.1$i/24 dev eth0
	ip -n $N-h$i link set eth0 up
done
mkdir -p /etc/netns/$N
printf '127.0.0.1 localhost\n10.99.0.11 office-pc\n10.99.0.12 printer\n' > /etc/netns/$N/hosts
