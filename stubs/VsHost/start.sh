#!/bin/bash
# Builds the Visual Studio stand-in (with the add-in) and, when present, the service stand-in;
# starts the service in the background, then the host with the add-in and the sample tasks.
cd "$(dirname "$0")/../.." || exit 1
export MONO_IOMAP=all
dotnet build stubs/VsHost/VsHost.vbproj || exit 1
SVC=stubs/BugTrackingService
if [ -f $SVC/BugTrackingService.vbproj ]; then
    dotnet build $SVC/BugTrackingService.vbproj || exit 1
    mono $SVC/bin/Debug/net48/BugTrackingService.exe 8080 &
    trap "kill $!" EXIT
    for i in $(seq 60); do (exec 3<>/dev/tcp/localhost/8080) 2>/dev/null && break; sleep 0.5; done
fi
HOST=stubs/VsHost/bin/Debug/net48
mono $HOST/VsHost.exe $HOST/tasks.txt
