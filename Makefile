# Builds both programs, their stand-ins and the tests: make; runs the tests: make test.
OUT_DIMWAKE = DimWake/src/bin/Debug/net48
OUT_UTILITY = J2225ConfigurationUtility/src/bin/Debug/net48
OUT_TESTS = tests/bin/Debug/net48
# Where the utility restarts DimWake on exit (c:\program files\j2 retail systems\dimwake\
# dimwake.exe): Mono starts a process from that path without its drive letter.
DIMWAKE_HOME = /program files/j2 retail systems/dimwake
NUNIT = $(HOME)/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe
export MONO_IOMAP = all

all:
	dotnet build tests/Tests.vbproj
	for out in $(OUT_DIMWAKE) $(OUT_UTILITY) $(OUT_TESTS); do \
		gcc -O2 -shared -fPIC -DEEPROM_IMAGE='"$(CURDIR)/stubs/inpout32/eeprom.hex"' \
			-o $$out/libinpout32.so stubs/inpout32/inpout32.c || exit 1; done
	mkdir -p c:
	cp stubs/inpout32/eeprom.hex c:/eeprom.hex

# Installs DimWake where the utility restarts it, under the name that the utility looks for.
# A DimWake that runs keeps its files: each is unlinked before it is copied, but for the mono
# copy, left as it is while the same, since the utility finds DimWake by that file's name.
install: all
	mkdir -p "$(DIMWAKE_HOME)"
	cp --remove-destination $(OUT_DIMWAKE)/* "$(DIMWAKE_HOME)"
	mono="$$(readlink -f "$$(which mono)")"; cmp -s "$$mono" "$(DIMWAKE_HOME)/dimwake" || \
		cp "$$mono" "$(DIMWAKE_HOME)/dimwake"
	cp --remove-destination DimWake/dimwake.sh "$(DIMWAKE_HOME)/dimwake.exe"

test: install
	rm -f $(CURDIR)/$(OUT_TESTS)/reader.state
	cd $(OUT_TESTS) && INPOUT32_STATE=$(CURDIR)/$(OUT_TESTS)/reader.state \
		xvfb-run -a -s "-screen 0 1024x768x24" mono $(NUNIT) Tests.dll --noresult

run-dimwake: install
	"$(DIMWAKE_HOME)/dimwake.exe"

run-utility: install
	mono $(OUT_UTILITY)/J2225ConfigurationUtility.exe

.PHONY: all install test run-dimwake run-utility
