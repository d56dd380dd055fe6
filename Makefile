# Builds both programs into bin/, with the kernel32 stand-in (stubs/kernel32) beside them and the
# BPM server stand-in (stubs/BpmServer) in bin/stubs/.
#   make          build          make test      build and run the tests
#   make elvavik  start ElvaVik  make melriro   start MelriRo (ARGS="..." passes arguments)
#   make bpmserver  start the BPM server stand-in on PORT (8090) unless something listens there;
#                   elvavik and melriro do this first
SHELL := /bin/bash
BIN := bin
PORT := 8090
LISTENS = (exec 3<>/dev/tcp/127.0.0.1/$(PORT)) 2>/dev/null
RUN := MONO_IOMAP=all FONTCONFIG_FILE=$(CURDIR)/stubs/fonts/fonts.conf $(if $(DISPLAY),,xvfb-run -a) mono

all:
	dotnet build tests/Tests.vbproj -c Release
	gcc -shared -fPIC -O2 -Wall -o $(BIN)/libkernel32.so stubs/kernel32/kernel32.c
	cp $(BIN)/libkernel32.so $(BIN)/tests/

test: all
	cd $(BIN)/tests && MONO_IOMAP=all xvfb-run -a mono xunit.console.exe Tests.dll -parallel none -noshadow

bpmserver:
	@if ! $(LISTENS); then \
	  nohup mono $(BIN)/stubs/BpmServer.exe $(PORT) stubs/BpmServer/data > $(BIN)/BpmServer.log 2>&1 & \
	  for i in $$(seq 100); do $(LISTENS) && break; sleep 0.1; done; \
	fi
	@echo "BPM Server: http://localhost:$(PORT)/bpm (stand-in log: $(BIN)/BpmServer.log)"

elvavik: bpmserver
	cd $(BIN) && $(RUN) ElvaVik.exe $(ARGS)

melriro: bpmserver
	cd $(BIN) && $(RUN) MelriRo.exe $(ARGS)

.PHONY: all test bpmserver elvavik melriro
