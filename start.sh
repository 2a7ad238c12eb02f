#!/bin/sh
# Starts NorlaLor on this machine: its servers (servers.sh), then the program under Mono with Spanish
# culture, in the working folder run/ (the code's C:\... paths become files there). It shows on
# $DISPLAY, or on a new Xvfb display :99 when there is none. Run as root.
set -e
cd "$(dirname "$0")"
./servers.sh
dotnet build src/NorlaLor.vbproj -nologo -v q
mkdir -p run && cd run
# The download folder the code takes as given; under Mono the form Path.Combine("C:\temporal\", f) writes
# into, with its closing backslash, is a folder of its own.
mkdir -p 'C:\temporal' 'C:\temporal\'
# The blank templates of db/plantillas where the code opens them (C:\GESTION_DE_PPRODUCCION_SOLVIREL\...), unless there.
(cd ../db/plantillas && find . -type f) | while read -r f; do t="C:\\$(echo "${f#./}" | tr / '\\')"; [ -e "$t" ] || cp "../db/plantillas/$f" "$t"; done
# The two pictures Isometrico's support sheet draws (C://temporal/248783.png and 6.png): blank, unless there.
mkdir -p C:/temporal
for f in 248783 6; do [ -e C:/temporal/$f.png ] || cp ../src/My/Resources/blank.png C:/temporal/$f.png; done
# The picture the supports page draws for an element that has none (C:\temporal\solvirel.png): blank, unless there.
[ -e 'C:\temporal\solvirel.png' ] || cp ../src/My/Resources/blank.png 'C:\temporal\solvirel.png'
export LANG=es_ES.UTF-8
if [ -z "$DISPLAY" ]; then
    export DISPLAY=:99
    Xvfb :99 -screen 0 1600x1000x24 >/dev/null 2>&1 &
    sleep 1
    echo "NorlaLor runs on display :99; a screenshot: import -display :99 -window root shot.png"
fi
exec mono ../src/bin/Debug/net48/NorlaLor.exe
