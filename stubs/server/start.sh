#!/bin/bash
# Starts the stand-in for the exam server (server.py: the HTTP web service on 127.0.0.1:80, and FTP on 127.0.0.1:21
# through Debian's python3-pyftpdlib), creates an admin and an author through the register ops and their activation
# links, gives the author an exam with two questions, serves the update check's Author.xml, and writes the program's
# server settings (config.inc and ftplogin.enc).
# Usage (as root: ports 80/21, /etc/hosts, /usr/share): start.sh [storage root, default /tmp/examserver]
# Prints KEY=value lines (a shell can eval them) and how to start the program as the author.
FTP_USER=examftp
FTP_PASS=ftp-pass-1
ADMIN_EMAIL=admin@examserver.test
ADMIN_PASS=admin1
AUTHOR_EMAIL=author@examserver.test
AUTHOR_PASS=author1
EXAM_NAME="Sample Exam"
SERVER_URL=http://www.examserver.test/laas
DB_HOST=localhost
DB_NAME=laas
PROGRAMDATA=/usr/share/ExamModuleandTestEngine   # App_programdatapath() under Mono

set -e
ROOT=$(realpath -m "${1:-/tmp/examserver}")
HERE=$(cd "$(dirname "$0")" && pwd)
PY=/usr/bin/python3
mkdir -p "$ROOT/public_html/laas"
cp "$HERE"/../../ExamModuleandTestEngine/src/Sample*Excelfile.xls "$ROOT/public_html/laas/"   # the sample sheets the program offers

grep -qE '^127\.0\.0\.1[[:space:]].*[[:space:]]www\.examserver\.test([[:space:]]|$)' /etc/hosts ||
    echo '127.0.0.1 www.examserver.test examserver.test' >> /etc/hosts

busy() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
for svc in http ftp; do   # a stand-in started earlier on this root is stopped first
    if [ -f "$ROOT/$svc.pid" ]; then kill "$(cat "$ROOT/$svc.pid")" 2>/dev/null || true; rm -f "$ROOT/$svc.pid"; fi
done
for i in $(seq 25); do busy 80 || busy 21 || break; sleep 0.2; done
if busy 80 || busy 21; then echo "port 80 or 21 of 127.0.0.1 is taken: stop that server first" >&2; exit 1; fi
nohup "$PY" "$HERE/server.py" "$ROOT" 80 >"$ROOT/http.log" 2>&1 &
echo $! >"$ROOT/http.pid"
nohup "$PY" "$HERE/server.py" "$ROOT" ftp "$FTP_USER" "$FTP_PASS" 21 >"$ROOT/ftp.log" 2>&1 &
echo $! >"$ROOT/ftp.pid"
for i in $(seq 50); do
    busy 80 && busy 21 && break
    [ "$i" = 50 ] && { echo "stand-in did not start, see $ROOT/http.log and $ROOT/ftp.log" >&2; exit 1; }
    sleep 0.2
done

post() {   # post <endpoint> <name=value>...  (values URL-encoded)
    local ep=$1 args=()
    shift
    for kv in "$@"; do args+=(--data-urlencode "$kv"); done
    curl -s "${args[@]}" "$SERVER_URL/$ep"
}
activate() {   # follow the activation link of the newest mail to <email>
    local link
    link=$(grep -ho 'http[^ ]*activate\.php[^ ]*' $(ls -t "$ROOT"/Emails/*_"$1".txt | head -1))
    curl -s -o /dev/null "$link"
}

r=$(post desktop_login.php op=1 fname=Exam lname=Admin "uemail=$ADMIN_EMAIL" "pwd=$ADMIN_PASS" "dlink=$SERVER_URL")
case $r in 2|3) activate "$ADMIN_EMAIL" ;; esac
ADMIN_ID=$(post AuthorCreatedb.php op=5 "uemail=$ADMIN_EMAIL")

r=$(post AuthorOperations.php op=1 "candidateid=$ADMIN_ID" authfirstname=Exam authlastname=Author \
    "authemailid=$AUTHOR_EMAIL" "authpasswd=$AUTHOR_PASS" "dlink=$SERVER_URL" type=auth examiner=Yes)
case $r in 2|3) activate "$AUTHOR_EMAIL" ;; esac
AUTHOR_ID=$(post AuthorCreatedb.php op=6 "uemail=$AUTHOR_EMAIL")

if [ -n "$EXAM_NAME" ]; then   # the author's menus need an exam; only an admin's exam assigned to him gives one
    post AuthorCreatedb.php op=1 "candidateid=$ADMIN_ID" "examname=$EXAM_NAME" examnumber=1 "authname=Exam Admin" \
        >/dev/null
    post AuthorOperations.php op=3 "candidateid=$ADMIN_ID" "authid=$AUTHOR_ID" "examname=$EXAM_NAME" \
        examtype=Online >/dev/null
    if [ "$(post AuthorExamPreview.php op=2 "candidateid=$ADMIN_ID" "examname=$EXAM_NAME" as=1)" = 0 ]; then
        post AuthorExamOperations.php op=1 "candidateid=$ADMIN_ID" "examname=$EXAM_NAME" as=1 category=General \
            categorymin=0 categorypass=0 categorymust=0 >/dev/null
        for q in "Name the largest planet of the solar system." "Explain why the sky is blue."; do   # a test needs some
            post PaperExamScripts.php as=1 op=4 "candidateid=$ADMIN_ID" "examname=$EXAM_NAME" "qname=$q" qtype=S \
                subqtype=NA dlevel=NA exhibit=NA grade=1 catid=General expln=NA subcatid=NA >/dev/null
        done
    fi
fi

# Help > Check for Updates reads Author.xml (setting updatesurl): a version newer than the program's (Version in its
# vbproj) and the link of the installer, which is a plain stand-in file here (no installer of the program can be had).
printf '<Author><version>2.1.0.1</version><message>Version 2.1.0.1</message><link>%s/AuthorSetup.exe</link></Author>\n' \
    "$SERVER_URL" >"$ROOT/public_html/laas/Author.xml"
echo "stand-in for the installer of the program's update (Help > Check for Updates downloads it)" >"$ROOT/public_html/laas/AuthorSetup.exe"

b64() { printf %s "$1" | base64 -w0; echo; }
mkdir -p "$PROGRAMDATA"
{ b64 "$DB_HOST"; b64 "$FTP_USER"; b64 "$FTP_PASS"; b64 "$DB_NAME"; b64 "$SERVER_URL"; } >"$PROGRAMDATA/config.inc"
{ b64 "$FTP_USER"; b64 "$FTP_PASS"; } >"$PROGRAMDATA/ftplogin.enc"

echo "EXAMSERVER_ROOT=$ROOT"
echo "ADMIN_EMAIL=$ADMIN_EMAIL"
echo "ADMIN_ID=$ADMIN_ID"
echo "AUTHOR_EMAIL=$AUTHOR_EMAIL"
echo "AUTHOR_ID=$AUTHOR_ID"
echo "# start the program as the author: MONO_IOMAP=all mono ExamModuleandTestEngine.exe \"$AUTHOR_EMAIL#2#$AUTHOR_ID\""
