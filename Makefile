# Builds both programs into bin/, with the kernel32 stand-in (stubs/kernel32) beside them.
#   make          build          make test      build and run the tests
#   make elvavik  start ElvaVik  make melriro   start MelriRo (ARGS="..." passes arguments)
BIN := bin
RUN := MONO_IOMAP=all $(if $(DISPLAY),,xvfb-run -a) mono

all:
	dotnet build tests/Tests.vbproj -c Release
	gcc -shared -fPIC -O2 -Wall -o $(BIN)/libkernel32.so stubs/kernel32/kernel32.c
	cp $(BIN)/libkernel32.so $(BIN)/tests/

test: all
	cd $(BIN)/tests && MONO_IOMAP=all xvfb-run -a mono xunit.console.exe Tests.dll -parallel none -noshadow

elvavik:
	cd $(BIN) && $(RUN) ElvaVik.exe $(ARGS)

melriro:
	cd $(BIN) && $(RUN) MelriRo.exe $(ARGS)

.PHONY: all test elvavik melriro
