STUB = stubs/kernel32/libkernel32.so
TESTS = tests/bin/Debug/net48

test: $(STUB)
	dotnet build tests
	LD_PRELOAD=$(CURDIR)/$(STUB) MONO_IOMAP=all xvfb-run -a mono $(TESTS)/xunit.console.exe $(TESTS)/resetUserdata.Tests.dll -noshadow

$(STUB): stubs/kernel32/kernel32.c
	gcc -shared -fPIC -o $@ $<
