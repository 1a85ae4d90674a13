# make test: builds both programs, the stand-in printer library and the tests, and runs every test.
# make start-c / make start-vb: starts Connect-C / Project1 in ecf/, the printer's working folder.
OUT = bin/Debug/net48
NUGET = $(shell dotnet nuget locals global-packages --list | sed 's/^[^:]*: *//')
XUNIT = mono $(NUGET)/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
XVFB = $(if $(DISPLAY),,xvfb-run -a)

build:
	dotnet build 001_ConnectC/tests/ConnectC.Tests.csproj
	dotnet build 002_Project1/tests/Project1.Tests.vbproj

test: build
	cd 001_ConnectC/tests/$(OUT) && xvfb-run -a $(XUNIT) ConnectC.Tests.dll -noshadow -parallel none
	cd 002_Project1/tests/$(OUT) && xvfb-run -a $(XUNIT) Project1.Tests.dll -noshadow -parallel none

start-c: build
	mkdir -p ecf && cd ecf && $(XVFB) mono ../001_ConnectC/src/$(OUT)/ConnectC.exe

start-vb: build
	mkdir -p ecf && cd ecf && $(XVFB) mono ../002_Project1/src/$(OUT)/Project1.exe

.PHONY: build test start-c start-vb
