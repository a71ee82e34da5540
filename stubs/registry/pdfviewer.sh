#!/bin/bash
# Records the PDF viewer of this setup in Mono's registry, where the program's "is a PDF reader installed" check looks
# (frmselnumques.vb and frmcreatenotescontent.vb, check_adobe_other): the App Paths entry of the reader's file name,
# HKLM\Software\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe, whose default value is the viewer's path.
# No Windows reader is installed here and none is claimed: the program shows PDFs with its own viewer, the
# PdfViewerControl of stubs/WinFormsControls (WinFormsControls.dll beside the program), and that is what is recorded.
# Mono keeps the LocalMachine registry in files under $MONO_REGISTRY_PATH, else /etc/mono/registry (root writes it).
# Usage: pdfviewer.sh [program output folder, default: the program's Debug build output]
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
OUT=$(realpath -m "${1:-$HERE/../../ExamModuleandTestEngine/src/bin/Debug/net48}")
KEY="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software/microsoft/windows/currentversion/app paths/acrord32.exe"
mkdir -p "$KEY"
printf '<values>\n<value name=""\ntype="string">%s</value>\n</values>\n' "$OUT/WinFormsControls.dll" >"$KEY/values.xml"
echo "recorded $OUT/WinFormsControls.dll as the PDF viewer in $KEY"
