# One build for every part: `make test` builds all and runs every test (CI calls it).
SHELL := /bin/bash
CONF  := Debug
APP   := 002_PrimoPDF/src/bin/$(CONF)/net48
export MONO_IOMAP := all
export DOTNET_CLI_TELEMETRY_OPTOUT := 1
XUNIT := $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe

.PHONY: build test test-003 test-002 run example stubs

build:
	dotnet build 001_My/src -c $(CONF)
	dotnet build 003_licenselibrarystandard/src -c $(CONF)
	dotnet build 003_licenselibrarystandard/example -c $(CONF)
	dotnet build 002_PrimoPDF/tests -c $(CONF)
	$(MAKE) stubs

# The native stand-ins, beside the program and the tests (Mono finds them by PrimoPDF.exe.config's dllmap),
# and the administrator updater's stand-in beside the program as Primo_Update.exe.
stubs:
	install -m 755 stubs/primo_update.sh $(APP)/Primo_Update.exe
	for d in $(APP) 002_PrimoPDF/tests/bin/$(CONF)/net48; do \
	  gcc -shared -fPIC -o $$d/libkernel32stub.so stubs/kernel32stub.c; \
	  gcc -shared -fPIC -o $$d/libmapi32stub.so stubs/mapi32stub.c; done

# Registers the stand-ins in Mono's registry for a try (README, "Opening, e-mail, printing and content"):
# HKEY_CLASSES_ROOT lives in $MONO_REGISTRY_PATH, else /etc/mono/registry. .pdf opens with stubs/pdf_opener.sh;
# .pdf and .txt print (printto) with stubs/print_host.sh, which hands the job to this build's PrimoPDF.exe.
.PHONY: register
REG = $${MONO_REGISTRY_PATH:-/etc/mono/registry}/ClassesRoot
regval = mkdir -p $(REG)/$(1) && printf '<values>\n<value name="" type="string">%s</value>\n</values>\n' '$(2)' > $(REG)/$(1)/values.xml
PRINTTO = "$(CURDIR)/stubs/print_host.sh" "%1" "%2" "$(CURDIR)/$(APP)/PrimoPDF.exe"
register:
	$(call regval,.pdf,pdfstandin)
	$(call regval,pdfstandin/shell/open/command,"$(CURDIR)/stubs/pdf_opener.sh" "%1")
	$(call regval,pdfstandin/shell/printto/command,$(PRINTTO))
	$(call regval,.txt,txtstandin)
	$(call regval,txtstandin/shell/printto/command,$(PRINTTO))

test: build test-003 test-002

test-002:
	cd 002_PrimoPDF/tests/bin/$(CONF)/net48 && xvfb-run -a mono $(XUNIT) Tests.dll -noshadow

# Starts the program: `make run` (save mode) or `make run ARGS=job.ps`; needs a display (DISPLAY, or xvfb-run).
run:
	cd $(APP) && mono PrimoPDF.exe $(ARGS)

test-003:
	dotnet test 003_licenselibrarystandard/tests -c $(CONF)

# The 003 example against the licence service stand-in (started here, stopped after).
# Defaults are overridable, also by an empty value: `make example CNPJ=` signs in without a CNPJ.
CNPJ    ?= 12345678000199
KEY     ?= my-access-key
FAMILIA ?= 3
example: build
	python3 stubs/license_server.py 5081 & pid=$$!; sleep 1; \
	dotnet run --no-build -c $(CONF) --project 003_licenselibrarystandard/example -- \
	  http://127.0.0.1:5081 "$(CNPJ)" "$(KEY)" "$(FAMILIA)" $(PRODUTO); \
	rc=$$?; kill $$pid; exit $$rc

# The update web service stand-in on 127.0.0.1:8731 (the app.config's service URL), serving the update files
# in UPDATES (see README, "Updates"). Stop it with Ctrl-C.
UPDATES ?= /tmp/primopdf-updates
.PHONY: update-server
update-server:
	mkdir -p "$(UPDATES)"
	python3 stubs/update_server.py "$(UPDATES)" 8731
