# `make` builds the driver stand-in and both programs; `make test` runs the tests;
# `make int15vb` and `make adc800` start a program on the stand-in with stubs/board.txt.
export LD_LIBRARY_PATH := $(CURDIR)/stubs/bin
BOARD ?= stubs/board.txt

build: stubs/bin/libint15dll.so
	dotnet build tests

stubs/bin/libint15dll.so: stubs/int15dll.c
	mkdir -p stubs/bin
	gcc -shared -fPIC -o $@ $<

test: build
	dotnet test tests --no-build

int15vb: build
	INT15_BOARD=$(BOARD) mono 001_INT15VB/src/bin/Debug/net48/INT15VB.exe

adc800: build
	INT15_BOARD=$(BOARD) mono 002_adc800/src/bin/Debug/net48/adc800.exe

.PHONY: build test int15vb adc800
