# make build: the stand-ins in stubs/, the program and the tests, and the stand-in network.
# make test: builds, then runs the tests in the stand-in network. make start: builds, then starts
# the program there. test and start need root (for the network) and DISPLAY set.
RUN = ip netns exec macfinder env LD_LIBRARY_PATH=$(CURDIR)/stubs mono
NUNIT = $(HOME)/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe

build:
	$(MAKE) -C stubs
	dotnet build tests
	sh stubs/netns.sh

test: build
	timeout 900 $(RUN) $(NUNIT) --inprocess --noresult tests/bin/Debug/net48/MacAddressDiscovery.Tests.dll

start: build
	$(RUN) src/bin/Debug/net48/MacAddressDiscovery.exe

.PHONY: build test start
