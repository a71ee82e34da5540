#!/usr/bin/python3
"""Stand-in for the exam server's PHP web service (desktop_login.php, AuthorCreatedb.php, AuthorOperations.php,
AuthorCandOperations.php, AuthorOpScript.php, AuthorExamOperations.php, AuthorExamPreview.php, PaperExamScripts.php,
AuthorImportExport.php, AuthorCreatedbNotes.php, AuthorExport.php, AuthorExportQuestions.php,
AuthorExportQuestionsAdmin.php, CheckQuestionsTable.php), written from the program's calls to it
(ExamModuleandTestEngine/src). It keeps its data in SQLite, writes the XML and CSV files the program downloads
into the folder it serves at /laas (the folder the FTP server shares), and writes the mails it would send
(account activation) to files under <root>/Emails.

The FTP side is Debian's python3-pyftpdlib, home at <root> (so public_html/laas is the same folder), started from
here only to let SIZE work in ASCII mode: the FtpWebRequest of Mono sends SIZE without TYPE I, which pyftpdlib refuses.

Usage: server.py <storage root> [port]                       HTTP, serves <root>/public_html/laas at /laas (port 80)
       server.py <storage root> ftp <user> <password> [port]  FTP (port 21)
"""
import csv, http.server, io, json, mimetypes, os, secrets, sqlite3, sys, threading, time, zipfile
from urllib.parse import quote, unquote, unquote_plus
from xml.sax.saxutils import escape

ROOT = os.path.abspath(sys.argv[1] if len(sys.argv) > 1 else '/tmp/examserver')
WEB = os.path.realpath(os.path.join(ROOT, 'public_html', 'laas'))
PREFIX = '/laas/'
NOTES_SUB = ('SubNotes', 'status', 'HTML', 'PDF', 'TEXT', 'DOC', 'PPT', 'IMAGE', 'DOCX', 'XLSX', 'RTF', 'MEDIA', 'ODT',
             'ODP', 'ODS')
EXAM_SUB = ('subtests', 'examiner_uploads', 'results', 'status', 'cand_uploads')
# AdminConfig.xml children, by the positions modexportexam.vb reads; AdminDef.xml is the same without Index,
# each name with "Def" (frmpaperconf.ExamConfiguration.vb).
CONF = ('Index', 'ExamNum', 'ExamName', 'Etype', 'NofQues', 'PassPercentage', 'MaxScore', 'MaxTime', 'LearnMode',
        'ExamMode', 'SimulatorMode', 'BeginScore', 'IntScore', 'ExpScore', 'Previous', 'Review', 'Exams',
        'TrailVersionQuests', 'BookmarkDef', 'Pausetimerdef', 'default_user', 'ExamsEnabled', 'Starttime',
        'EnableLogin', 'candview', 'CatEnabled', 'AddQType', 'ExamType', 'MinTime', 'geolocation', 'otp',
        'imagecasting', 'videocasting', 'ExamStatus', 'viewcatscore')
# AuthorCandOperations op=18 fields (clsrestrorebackup.AuthorsAndSubtests.vb) -> AdminConfig names; 1 for the Yes/No ones.
CONF_IN = {'NofQues': ('NofQues', 0), 'Passpercentage': ('PassPercentage', 0), 'MaxScore': ('MaxScore', 0),
           'MaxTime': ('MaxTime', 0), 'BeginScore': ('BeginScore', 0), 'IntScore': ('IntScore', 0),
           'ExpScore': ('ExpScore', 0), 'Exams': ('Exams', 0), 'MinTime': ('MinTime', 0),
           'LearnMode': ('LearnMode', 1), 'ExamMode': ('ExamMode', 1), 'Previous': ('Previous', 1),
           'Review': ('Review', 1), 'BookmarkDef': ('BookmarkDef', 1), 'Pausetimerdef': ('Pausetimerdef', 1),
           'default_user': ('default_user', 1), 'candview': ('candview', 1), 'videocasting': ('videocasting', 1),
           'imagecasting': ('imagecasting', 1), 'geolocation': ('geolocation', 1), 'otp': ('otp', 1),
           'examstatus': ('ExamStatus', 1), 'catenabled': ('CatEnabled', 1), 'addqtype': ('AddQType', 1)}
SCHEMA = '''
create table if not exists accounts(id integer primary key autoincrement, role text, fname text, lname text,
  email text, pwd text, active integer default 0, examiner text default 'No', code text);
create table if not exists members(admin integer, member integer, unique(admin, member));
create table if not exists exams(id integer primary key autoincrement, owner integer, name text, type text,
  number text, authname text, conf text);
create table if not exists assign(author integer, exam integer, unique(author, exam));
create table if not exists cats(id integer primary key autoincrement, exam integer, idx integer, name text,
  min text, pass text, must text);
create table if not exists subcats(id integer primary key autoincrement, exam integer, idx integer, cat integer,
  name text, min text, pass text, must text);
create table if not exists ques(id integer primary key autoincrement, exam integer, qid integer, qname text,
  difflevel text, qtype text, exhibit text, grade text, cat integer, subcat integer, expln text, subqtype text,
  enteredby text, editedby text);
create table if not exists answers(ques integer, pos integer, answer text, correct text, question text,
  qvis text, avis text);
create table if not exists groups(id integer primary key autoincrement, owner integer, name text);
create table if not exists sections(id integer primary key autoincrement, grp integer, name text);
create table if not exists subsections(id integer primary key autoincrement, sec integer, name text);
create table if not exists cands(id integer primary key autoincrement, owner integer, name text, email text,
  pwd text, userid text, pic text);
create table if not exists glinks(id integer primary key autoincrement, owner integer, typeid text, candid text,
  groupname text, examname text, subtest text, sectionname text, subsectionname text);
create table if not exists levels(id integer primary key autoincrement, owner integer, type text, name text,
  l1 integer default 0, l2 integer default 0);
create table if not exists notes(id integer primary key autoincrement, owner integer, title text, notes text,
  type text, l1 text, l2 text, l3 text);
create table if not exists results(id integer primary key autoincrement, owner integer, data text);
create table if not exists corrections(id integer primary key autoincrement, owner integer, exam text, file text,
  date text, time text, done text, subtest text);
'''
RESULT_COLS = ('CandidateName', 'UserName', 'ExamName', 'ExDate', 'ExTime', 'Score', 'PassScore', 'MaxScore',
               'Percentage', 'Result', 'FileName', 'ExamNum', 'Exammode', 'SubTestName')
DB = None
LOCK = threading.Lock()


# ---------------------------------------------------------------- storage helpers
def q(sql, *a):
    return DB.execute(sql, a).fetchall()


def q1(sql, *a):
    return DB.execute(sql, a).fetchone()


def ex(sql, *a):
    cur = DB.execute(sql, a)
    DB.commit()
    return cur.lastrowid


def num(v, default=0):
    try:
        return int(str(v).strip())
    except (TypeError, ValueError):
        return default


def flag(v):
    return '1' if str(v).strip().lower() in ('1', 'true', 'yes', '-1') else '0'


def lst(items):
    """A "#" list as the client parses it: every item ends with "#"."""
    return ''.join('%s#' % i for i in items)


def mkdir(*parts):
    path = os.path.join(WEB, *parts)
    os.makedirs(path, exist_ok=True)
    return path


def write(path, text):
    with open(path, 'w', encoding='utf-8', newline='') as f:
        f.write(text)


def xml(root, body):
    return '<?xml version="1.0" encoding="utf-8"?>\n<%s>%s</%s>' % (root, body, root)


def fields(pairs):
    return ''.join('<%s>%s</%s>' % (k, escape('' if v is None else str(v)), k) for k, v in pairs)


def rows_xml(root, item, rows):
    return xml(root, ''.join('<%s>%s</%s>' % (item, fields(r), item) for r in rows))


def csv_text(header, rows):
    out = io.StringIO()
    w = csv.writer(out)
    w.writerow(header)
    w.writerows(rows)
    return out.getvalue()


def day(t):  # as the program writes dates: "d MMM yyyy" (frmppecorrection.vb)
    t = time.localtime(t)
    return '%d %s' % (t.tm_mday, time.strftime('%b %Y', t))


def mail(to, subject, body):
    os.makedirs(os.path.join(ROOT, 'Emails'), exist_ok=True)
    name = '%d_%s.txt' % (int(time.time() * 1000), to.replace('/', '_'))
    write(os.path.join(ROOT, 'Emails', name), 'To: %s\nSubject: %s\n\n%s\n' % (to, subject, body))


# ---------------------------------------------------------------- accounts and owners
def acct(i):
    return q1('select * from accounts where id=?', num(i, -1))


def acct_mail(email, role=None):
    if role:
        return q1('select * from accounts where lower(email)=lower(?) and role in (%s)' % role, email)
    return q1('select * from accounts where lower(email)=lower(?)', email)


def name_of(a):
    if not a:
        return ''
    return a['fname'] if a['lname'] in (None, '', 'NA') else '%s %s' % (a['fname'], a['lname'])


def admins_of(member):
    return [r[0] for r in q('select admin from members where member=? order by admin', member)]


def owner_of(cid, adminid='', examname=None):
    """Exam owner: the account itself for an admin; for an author, the admin sent (adminid) or the admin whose exam
    of that name is assigned to the author, else the author's first admin."""
    a = acct(cid)
    if a and a['role'] == 'admin':
        return a['id']
    admins = admins_of(a['id']) if a else []
    if num(adminid) in admins:
        return num(adminid)
    if examname is not None:
        for ad in admins:
            if q1('select 1 from exams e join assign s on s.exam=e.id where e.owner=? and e.name=? and s.author=?',
                  ad, examname, a['id']):
                return ad
    if admins:
        return admins[0]
    b = acct(adminid)
    return b['id'] if b and b['role'] == 'admin' else None


def who(cid):
    a = acct(cid)
    return '%s#%s' % ('Admin' if a and a['role'] == 'admin' else 'Author', num(cid))


def owner_dirs(oid):
    mkdir('User%s' % oid)
    for s in NOTES_SUB:
        mkdir('User%s_NotesFiles' % oid, s)


def register(role, fname, lname, email, pwd, dlink, admin=None, examiner='No', active=0, send=True):
    """Registration as desktop_login op=1 (admin) and AuthorOperations op=1 (author/supervisor) reply it."""
    old = acct_mail(email)
    if old:
        if old['role'] == 'admin' or role == 'admin':
            return '0' if old['role'] != role else ('1' if old['active'] else '2')
        if admin is None or admin in admins_of(old['id']):
            return '1' if old['active'] else '2'
        aid, code = old['id'], old['code']  # an author of another admin: added to this admin too
    else:
        code = secrets.token_hex(8)
        aid = ex('insert into accounts(role,fname,lname,email,pwd,active,examiner,code) values(?,?,?,?,?,?,?,?)',
                 role, fname, lname, email, pwd, num(active), examiner, code)
    if admin is not None:
        ex('insert or ignore into members values(?,?)', admin, aid)
    else:
        owner_dirs(aid)
    if send:
        mail(email, 'Activate your account',
             'Open this link to activate your account:\n%s/activate.php?email=%s&code=%s' % (dlink, quote(email), code))
    return '3'


def activate(p):
    a = acct_mail(p.get('email', ''))
    if not a or a['code'] != p.get('code'):
        return 'Invalid activation link'
    ex('update accounts set active=1 where id=?', a['id'])
    return 'Your account is activated'


# ---------------------------------------------------------------- exams
def exam(oid, name):
    return q1('select * from exams where owner=? and name=?', oid, name)


def exam_of(p, key='examname'):
    name = p.get(key, '')
    oid = owner_of(p.get('candidateid', ''), p.get('adminid', ''), name)
    return exam(oid, name) if oid is not None else None


def folder(e):
    return 'User%s_%s' % (e['owner'], e['name'])


def create_exam(p, etype):
    cid, name = p.get('candidateid', ''), p.get('examname', '')
    oid = owner_of(cid)
    if oid is None or not name:
        return '3'
    if exam(oid, name):
        return '1'
    conf = {k: 0 for k in CONF}
    conf.update(Index=1, ExamNum=p.get('examnumber', ''), ExamName=name, Etype=etype, ExamType=etype, Exams=1,
                Starttime='')
    eid = ex('insert into exams(owner,name,type,number,authname,conf) values(?,?,?,?,?,?)', oid, name, etype,
             p.get('examnumber', ''), p.get('authname', ''), json.dumps(conf))
    a = acct(cid)
    if a and a['role'] != 'admin':
        ex('insert or ignore into assign values(?,?)', a['id'], eid)
    owner_dirs(oid)
    for s in EXAM_SUB:
        mkdir(folder(exam(oid, name)), s)
    write_conf(exam(oid, name))
    return '2'


def write_conf(e):
    conf = json.loads(e['conf'])
    base = mkdir(folder(e))
    write(os.path.join(base, 'AdminConfig.xml'), xml('AdminConfig', fields((k, conf.get(k, 0)) for k in CONF)))
    write(os.path.join(base, 'AdminDef.xml'), xml('AdminDef', fields((k + 'Def', conf.get(k, 0)) for k in CONF[1:])))


def exam_list(rows):
    if not rows:
        return '2'
    return '%s*%s*%s' % (lst(r['name'] for r in rows), lst(folder(r) for r in rows),
                         lst(r['number'] or '' for r in rows))


def author_exams(author, admin=None, etype=''):
    sql = 'select e.* from exams e join assign s on s.exam=e.id where s.author=?'
    args = [author]
    if admin is not None:
        sql += ' and e.owner=?'
        args.append(admin)
    if etype:
        sql += ' and e.type=?'
        args.append(etype)
    return q(sql + ' order by e.id', *args)


# ---------------------------------------------------------------- questions
def cat(e, name):
    return q1('select * from cats where exam=? and name=?', e['id'], name)


def ques(e, qid):
    return q1('select * from ques where exam=? and qid=?', e['id'], num(qid))


def shift(e, qid, by):
    ex('update ques set qid=qid+? where exam=? and qid>=?', by, e['id'], num(qid))


def save_question(e, p, qid=None, answers=()):
    """Add (qid None: at the end; else at qid, making room) a question; '4' when its category is unknown."""
    c = cat(e, p.get('catid', ''))
    if not c:
        return '4'
    sc = q1('select idx from subcats where exam=? and cat=? and name=?', e['id'], c['idx'], p.get('subcatid', ''))
    if qid is None:
        qid = (q1('select max(qid) from ques where exam=?', e['id'])[0] or 0) + 1
    elif ques(e, qid):
        shift(e, qid, 1)
    by = who(p.get('candidateid'))
    rid = ex('insert into ques(exam,qid,qname,difflevel,qtype,exhibit,grade,cat,subcat,expln,subqtype,enteredby,'
             'editedby) values(?,?,?,?,?,?,?,?,?,?,?,?,?)', e['id'], num(qid), p.get('qname', ''),
             p.get('dlevel', p.get('difflevel', 'NA')), p.get('qtype', ''), p.get('exhibit', 'NA'),
             p.get('grade', '1'), c['idx'], sc[0] if sc else 0, p.get('expln', 'NA'), p.get('subqtype', 'NA'), by, by)
    for pos, a in enumerate(answers, 1):
        ex('insert into answers values(?,?,?,?,?,?,?)', rid, pos, *a)
    return '3'


def restore_answers(p, op):
    """Answer rows of a restored question: op 5 MCQ (ans/c 1-6), op 29 fill-in-blank (1-12), op 31 drag-drop."""
    if op == '31':
        return [(p.get('ans%d' % i, 'NA'), flag(p.get('cor%d' % i)), p.get('ques%d' % i, 'NA'),
                 flag(p.get('qv%d' % i)), flag(p.get('av%d' % i))) for i in range(1, 7)
                if p.get('ques%d' % i, 'NA') != 'NA' or p.get('ans%d' % i, 'NA') != 'NA']
    n = 12 if op == '29' else 6
    return [(p['ans%d' % i], flag(p.get('c%d' % i)), None, None, None) for i in range(1, n + 1)
            if p.get('ans%d' % i, 'NA') not in ('', 'NA')]


def cat_names(e, r):
    c = q1('select name from cats where exam=? and idx=?', e['id'], r['cat'])
    s = q1('select name from subcats where exam=? and idx=?', e['id'], r['subcat'])
    return (c[0] if c else ''), (s[0] if s else 'NA')


def answer_fields(r):
    ans = q('select * from answers where ques=? order by pos', r['id'])
    if r['qtype'].startswith('DT'):
        by = {a['pos']: a for a in ans}
        out = []
        for col, key in (('Question', 'question'), ('Answer', 'answer'), ('Quesctlvisible', 'qvis'),
                         ('Ansctlvisible', 'avis'), ('AnsCor', 'correct')):
            out += [('%s%d' % (col, i), by[i][key] if i in by else 'NA') for i in range(1, 7)]
        return out
    out = []
    for a in ans:
        out += [('Answer%d' % a['pos'], a['answer']), ('AnsCor%d' % a['pos'], a['correct'])]
    return out


def write_question(e, r, preview):
    cname, sname = cat_names(e, r)
    if preview:  # Preview.xml: 6 question fields first (frmExam.AnswersAndNavigation.vb)
        head = [('QName', r['qname']), ('QType', r['qtype']), ('Exhibit', r['exhibit']), ('Grade', r['grade']),
                ('CatName', cname), ('Expln', r['expln'])]
    else:  # Question.xml: 9 question fields first (modexportexam.vb)
        head = [('QName', r['qname']), ('DiffLevel', r['difflevel']), ('QType', r['qtype']), ('Exhibit', r['exhibit']),
                ('Grade', r['grade']), ('CatName', cname), ('Expln', r['expln']), ('SubCatName', sname),
                ('SubQType', r['subqtype'])]
    body = head + answer_fields(r) + [('EnteredBy', r['enteredby']), ('LastEditedBy', r['editedby'])]
    write(os.path.join(mkdir(folder(e)), 'Preview.xml' if preview else 'Question.xml'), xml('Question', fields(body)))


def fetch_question(e, p, preview=False):
    r = ques(e, p.get('startqid')) if e else None
    if not r:
        return '1'
    if not preview and not q1('select 1 from cats where exam=? and idx=?', e['id'], r['cat']):
        return '2'
    write_question(e, r, preview)
    return '4'


def write_subtests(e):
    d = mkdir(folder(e), 'subtests')
    names = sorted(f[:-4] for f in os.listdir(d) if f.lower().endswith('.txt'))
    write(os.path.join(mkdir(folder(e)), 'SubTests.xml'), xml('SubTestList', ''.join(
        '<SubTest>%s</SubTest>' % escape(n) for n in names)))


def write_subnotes(oid):
    d = mkdir('User%s_NotesFiles' % oid, 'SubNotes')
    l1s = sorted((r[0] for r in q("select name from levels where owner=? and type='L1'", oid)), key=len, reverse=True)
    rows = []
    for f in sorted(os.listdir(d)):
        if f.lower().endswith('.xml'):
            stem = f[:-4]
            l1 = next((n for n in l1s if stem.startswith(n + '_')), stem.split('_')[0])
            rows.append((('level1name', l1), ('subnotesname', stem[len(l1) + 1:])))
    path = os.path.join(mkdir('User%s_NotesFiles' % oid), 'SubNotes.xml')
    if rows:
        write(path, rows_xml('SubNotesList', 'SubNotes', rows))
    elif os.path.exists(path):
        os.remove(path)  # no modules: no file, so the client's SIZE check finds none


# ---------------------------------------------------------------- CSV files
def exam_csvs(e):
    qs = q('select * from ques where exam=? order by qid', e['id'])
    files = {'Questions.csv': csv_text(
        ('Qid', 'QName', 'DiffLevel', 'QType', 'ExhibitPath', 'Grade', 'CatInd', 'Expln', 'SubCatInd', 'Subqtype',
         'EnteredBy', 'LastEditedBy'),
        [(r['qid'], r['qname'], r['difflevel'], r['qtype'], r['exhibit'], r['grade'], r['cat'], r['expln'],
          r['subcat'], r['subqtype'], r['enteredby'], r['editedby']) for r in qs])}
    ans, fb, dd = [], [], []
    n = 0
    for r in qs:
        for a in q('select * from answers where ques=? order by pos', r['id']):
            if r['qtype'] == 'FB1':
                fb.append((a['pos'], a['answer'], r['qid']))
            elif r['qtype'].startswith('DT'):
                dd.append((a['pos'], a['question'], a['answer'], a['qvis'], a['avis'], r['qid'], a['correct']))
            else:
                n += 1
                ans.append((n, a['answer'], a['correct'], r['qid']))
    files['Answers.csv'] = csv_text(('AnswerID', 'Answer', 'CorrectAns', 'QId'), ans)
    files['FillNBlankType1.csv'] = csv_text(('AnsSrNo', 'Answer', 'QID'), fb)
    files['DragNDropType1.csv'] = csv_text(
        ('AnsSrNo', 'Question', 'Answer', 'Quesctlvisible', 'Ansctlvisible', 'QID', 'AnsCor'), dd)
    files['Categories.csv'] = csv_text(('CatIndex', 'CatName', 'CatMinScore', 'CatPassScore', 'CatMustPass'), [
        (r['idx'], r['name'], r['min'], r['pass'], r['must']) for r in q('select * from cats where exam=? order by idx',
                                                                         e['id'])])
    files['SubCategories.csv'] = csv_text(
        ('SubCatIndex', 'SubCatName', 'MainCatId', 'SubCatMinScore', 'SubCatPassScore', 'SubCatMustPass'),
        [(r['idx'], r['name'], r['cat'], r['min'], r['pass'], r['must'])
         for r in q('select * from subcats where exam=? order by idx', e['id'])])
    return files


def owner_csvs(oid, plain=False):
    """Candidate, class, section, group and link CSVs; passwords as stored (encoded, see op=5) unless plain."""
    files = {'Cand_Details.csv': csv_text(
        ('candid', 'candname', 'candemailid', 'candpassword', 'canduserid', 'candprofilepic'),
        [(r['id'], r['name'], r['email'], decode(r['pwd']) if plain else r['pwd'], r['userid'], r['pic'])
         for r in q('select * from cands where owner=? order by id', oid)])}
    files['group_details.csv'] = csv_text(('groupid', 'groupname'), [
        (r['id'], r['name']) for r in q('select * from groups where owner=? order by id', oid)])
    files['section_details.csv'] = csv_text(('sectionid', 'sectionname', 'groupid'), [
        (r['id'], r['name'], r['grp']) for r in q(
            'select s.* from sections s join groups g on g.id=s.grp where g.owner=? order by s.id', oid)])
    files['subsection_details.csv'] = csv_text(('subsectionid', 'subsectionname', 'sectionid', 'groupid'), [
        (r['id'], r['name'], r['sec'], r['grp']) for r in q(
            'select b.*, s.grp from subsections b join sections s on s.id=b.sec join groups g on g.id=s.grp '
            'where g.owner=? order by b.id', oid)])
    files['Tbl_Examgrouplink.csv'] = csv_text(
        ('srno', 'typeid', 'candid', 'groupname', 'examname', 'subtest', 'sectionname', 'subsectionname'),
        [(r['id'], r['typeid'], r['candid'], r['groupname'], r['examname'], r['subtest'], r['sectionname'],
          r['subsectionname']) for r in q('select * from glinks where owner=? order by id', oid)])
    return files


def notes_csvs(oid, l1='', l2='', l3=''):
    sql, args = 'select * from notes where owner=?', [oid]
    for col, v in (('l1', l1), ('l2', l2), ('l3', l3)):
        if v:
            sql += ' and %s=?' % col
            args.append(v)
    notes = q(sql + ' order by id', *args)
    return notes, {
        'Notes.csv': csv_text(('SrNo', 'Title', 'Notes', 'Type', 'L1', 'L2', 'L3'), [
            (r['id'], r['title'], r['notes'], r['type'], r['l1'], r['l2'], r['l3']) for r in notes]),
        'NotesCategories.csv': csv_text(('SrNo', 'Name', 'Type', 'L1', 'L2'), [
            (r['id'], r['name'], r['type'], r['l1'], r['l2']) for r in
            q('select * from levels where owner=? order by id', oid)])}


def put(dirname, files):
    base = mkdir(dirname)
    for name, text in files.items():
        write(os.path.join(base, name), text)


def encode(pwd):  # candidate passwords are kept encoded and decoded by desktop_login op=5; hex survives the raw bodies
    return pwd.encode('utf-8').hex()


def decode(pwd):
    try:
        return bytes.fromhex(pwd).decode('utf-8')
    except (ValueError, TypeError):
        return pwd


# ---------------------------------------------------------------- endpoints
def desktop_login(p):
    op = p.get('op')
    if op == '1':
        return register('admin', p.get('fname', ''), p.get('lname', ''), p.get('uemail', ''), p.get('pwd', ''),
                        p.get('dlink', ''))
    if op == '3':
        a = acct_mail(p.get('authemailid', ''), "'auth','sup'")
        if not a:
            return '3'
        return '2' if len(admins_of(a['id'])) > 1 else '1'
    if op == '5':
        return decode(p.get('pwd', ''))
    if op == '6':
        oid = num(p.get('adminid'), None)
        if acct(oid) is None:
            return '0'
        ex('insert into results(owner,data) values(?,?)', oid, json.dumps({k: p.get(k, '') for k in RESULT_COLS}))
        return '1'
    return '0'


def author_createdb(p):
    op = p.get('op')
    if op == '1':
        return create_exam(p, 'Online')
    if op == '2':
        a = acct(p.get('candidateid'))
        if not a:
            return '1'
        etype = p.get('examtype', '')
        if a['role'] == 'admin':
            rows = q('select * from exams where owner=?' + (' and type=?' if etype else '') + ' order by id',
                     *([a['id'], etype] if etype else [a['id']]))
        else:
            rows = author_exams(a['id'], None, etype)
        return exam_list(rows)
    if op in ('5', '6'):
        a = acct_mail(p.get('uemail', ''), "'admin'" if op == '5' else "'auth','sup'")
        return str(a['id']) if a else '0'
    if op in ('7', '8'):
        a = acct(p.get('adminid' if op == '7' else 'authorid'))
        return name_of(a) if a else 'No Record Found'
    oid = owner_of(p.get('candidateid', ''), p.get('adminid', ''))
    if op == '13':  # delete a class (delete_tblgroup, frmeditdeletesubgroup.vb)
        g = q1('select * from groups where owner=? and name=?', oid, p.get('groupname', ''))
        if not g:
            return '3'
        ex('delete from subsections where sec in (select id from sections where grp=?)', g['id'])
        ex('delete from sections where grp=?', g['id'])
        ex('delete from groups where id=?', g['id'])
        return '2'
    if op == '14':
        n = p.get('groupname', '')
        return '1' if q1("select 1 from glinks where owner=? and typeid='cg' and (groupname=? or sectionname=? or "
                         "subsectionname=?)", oid, n, n, n) else '0'
    return '0'


def author_operations(p):
    op = p.get('op')
    if op in ('1', '14'):
        admin = owner_of(p.get('candidateid', ''))
        if admin is None:
            return '4'
        return register(p.get('type', 'auth'), p.get('authfirstname', ''), p.get('authlastname', ''),
                        p.get('authemailid', ''), p.get('authpasswd', ''), p.get('dlink', ''), admin,
                        p.get('examiner', 'No'), flag(p.get('active')), op == '1')
    if op == '2':
        cid = p.get('candidateid', '')
        rows = q('select a.* from accounts a join members m on m.member=a.id where m.admin=? order by a.id',
                 owner_of(cid))
        if not rows:
            return '1'
        write(os.path.join(mkdir('User%s' % num(cid)), 'AuthorDetails.xml'), rows_xml('Authors', 'AuthorDetails', [
            (('AuthId', r['id']), ('FName', r['fname']), ('LName', r['lname']), ('Email', r['email']),
             ('Password', r['pwd']), ('Examiner', r['examiner']), ('Type', r['role'])) for r in rows]))
        return '2'
    if op in ('3', '9'):
        e = exam(owner_of(p.get('candidateid', '')), p.get('examname', ''))
        if not e:
            return '3'
        if op == '9':
            return '1' if q1('select 1 from assign where author=? and exam=?', num(p.get('authid')), e['id']) else '2'
        if q1('select 1 from assign where author=? and exam=?', num(p.get('authid')), e['id']):
            return '1'
        ex('insert into assign values(?,?)', num(p.get('authid')), e['id'])
        return '2'
    if op == '5':
        rows = author_exams(num(p.get('authid')), num(p.get('adminid')), p.get('examtype', ''))
        return exam_list(rows) if rows else '1'
    if op == '6':
        a = acct_mail(p.get('authemailid', ''), "'auth','sup'")
        mails = [acct(i)['email'] for i in admins_of(a['id'])] if a else []
        return lst(mails) if mails else '1'
    if op in ('7', '8'):
        if op == '7':
            ad = acct_mail(p.get('adminemailid', ''), "'admin'")
        else:
            a = acct_mail(p.get('authemailid', ''))
            ad = a if a and a['role'] == 'admin' else (acct(admins_of(a['id'])[0]) if a and admins_of(a['id'])
                                                       else None)
        return '%s#%s' % (ad['id'], name_of(ad)) if ad else '1'
    return '0'


def author_cand_operations(p):
    op = p.get('op')
    oid = owner_of(p.get('candidateid', ''), p.get('adminid', ''))
    if oid is None:
        return {'3': '0', '4': '1', '6': '1', '10': '1', '18': '0'}.get(op, '2')
    if op in ('1', '15'):
        c = q1('select * from cands where owner=? and lower(email)=lower(?)', oid, p.get('candemailid', ''))
        vals = (p.get('candname', ''), p.get('candemailid', ''), encode(p.get('candpasswd', '')), p.get('userid', ''),
                p.get('candprofpic', 'NA'))
        if op == '1':  # "1" added; "2" the email is taken
            if c:
                return '2'
            ex('insert into cands(owner,name,email,pwd,userid,pic) values(?,?,?,?,?,?)', oid, *vals)
            return '1'
        if not c:
            return '1'
        ex('update cands set name=?,email=?,pwd=?,userid=?,pic=? where id=?', *vals, c['id'])
        return '2'
    if op == '3':
        c = q1('select id from cands where owner=? and lower(email)=lower(?)', oid, p.get('candidatemailid', ''))
        return str(c[0]) if c else '0'
    if op == '4':  # delete a candidate and his class links (frmeditdeletecandetails): "1" not found; "2" deleted
        c = q1('select id from cands where owner=? and id=?', oid, num(p.get('candid')))
        if not c:
            return '1'
        ex("delete from glinks where owner=? and typeid='cg' and candid=?", oid, str(c[0]))
        ex('delete from cands where id=?', c[0])
        return '2'
    if op == '6':
        rows = q('select * from cands where owner=? order by id', oid)
        if not rows:
            return '1'
        write(os.path.join(mkdir('User%s' % oid), 'Candidates.xml'), rows_xml('Candidates', 'CandDetails', [
            (('CandId', r['id']), ('CandName', r['name']), ('CandEmail', r['email']), ('CandPassword', r['pwd']),
             ('UserId', r['userid']), ('ProfilePic', r['pic'])) for r in rows]))
        return '2'
    if op == '9':
        if q1('select 1 from groups where owner=? and name=?', oid, p.get('groupname', '')):
            return '1'
        ex('insert into groups(owner,name) values(?,?)', oid, p.get('groupname', ''))
        return '3'
    if op == '10':
        rows = q('select name from groups where owner=? order by id', oid)
        return lst(r[0] for r in rows) if rows else '1'
    if op == '5':  # rename a class (frmgroupdetails), codes as AuthorOpScript op=5; its sections follow by id
        g, new = q1('select id from groups where owner=? and name=?', oid, p.get('groupname', '')), p.get('newname', '')
        if not g:
            return '2'
        if q1('select 1 from groups where owner=? and name=?', oid, new):
            return '1'
        ex('update groups set name=? where id=?', new, g[0])
        ex('update glinks set groupname=? where owner=? and groupname=?', new, oid, p.get('groupname', ''))
        return '3'
    if op == '8':
        if p.get('typeid') == 'lg':  # content module assigned to a class that has candidates
            return '1' if q1("select 1 from glinks l where l.owner=? and l.typeid='lg' and l.examname=? and exists "
                             "(select 1 from glinks c where c.owner=l.owner and c.typeid='cg' and "
                             "c.groupname=l.groupname)", oid, p.get('examname', '')) else '0'
        return '1' if q1('select 1 from groups where owner=? and name=?', oid, p.get('groupname', '')) else '0'
    keys = ('typeid', 'candid', 'groupname', 'examname', 'subtest', 'sectionname', 'subsectionname')
    vals = [p.get(k, '') for k in keys]
    if op in ('2', '14'):
        if op == '2' and num(p.get('candid')) <= 0:
            return '2'
        link = q1('select id from glinks where owner=? and ' + ' and '.join('%s=?' % k for k in keys), oid, *vals)
        if link:
            return '1'
        ex('insert into glinks(owner,%s) values(?,?,?,?,?,?,?,?)' % ','.join(keys), oid, *vals)
        return '3'
    if op in ('13', '16', '17'):
        sel = keys[:3] + keys[5:] if op == '13' else keys[:1] + keys[2:]
        if op == '17' and p.get('typeid') == 'lg':  # sent with examname L1 and subtest NA: it names no module
            sel = keys[:1] + keys[2:3] + keys[5:]
        link = q1('select id from glinks where owner=? and ' + ' and '.join('%s=?' % k for k in sel), oid,
                  *[p.get(k, '') for k in sel])
        if op != '17':
            return '1' if link else '0'
        if not link:
            return '1'
        ex('delete from glinks where id=?', link[0])
        return '2'
    if op == '18':
        e = exam(oid, p.get('examname', ''))
        if not e:
            return '0'
        conf = json.loads(e['conf'])
        for k, (name, yn) in CONF_IN.items():
            if k in p:
                conf[name] = flag(p[k]) if yn else num(p[k])
        ex('update exams set conf=? where id=?', json.dumps(conf), e['id'])
        write_conf(exam(oid, e['name']))
        return '1'
    return '0'


def group_of(oid, p):
    return q1('select * from groups where owner=? and name=?', oid, p.get('groupname', ''))


def section_of(g, name):
    return q1('select * from sections where grp=? and name=?', g['id'], name) if g else None


def author_op_script(p):
    op = p.get('op')
    oid = owner_of(p.get('candidateid', ''), p.get('adminid', ''))
    g = group_of(oid, p)
    s = section_of(g, p.get('sectionname', ''))
    sub = p.get('subsectionname', '')
    b = q1('select * from subsections where sec=? and name=?', s['id'], sub) if s else None
    if op == '1':
        if not g:
            return '2'
        if s:
            return '1'
        ex('insert into sections(grp,name) values(?,?)', g['id'], p.get('sectionname', ''))
        return '3'
    if op == '2':
        if not s:
            return '2'
        if b:
            return '1'
        ex('insert into subsections(sec,name) values(?,?)', s['id'], sub)
        return '3'
    if op in ('3', '4'):
        if not g or (op == '4' and not s):
            return '1'
        rows = q('select name from sections where grp=? order by id', g['id']) if op == '3' else \
            q('select name from subsections where sec=? order by id', s['id'])
        return lst(r[0] for r in rows) if rows else '2'
    if op in ('5', '6'):
        new = p.get('newname', '')
        target = s if op == '5' else b
        if not target:
            return '2'
        if (op == '5' and section_of(g, new)) or (op == '6' and q1(
                'select 1 from subsections where sec=? and name=?', s['id'], new)):
            return '1'
        ex('update %s set name=? where id=?' % ('sections' if op == '5' else 'subsections'), new, target['id'])
        if op == '5':
            ex('update glinks set sectionname=? where owner=? and groupname=? and sectionname=?', new, oid, g['name'],
               s['name'])
        else:
            ex('update glinks set subsectionname=? where owner=? and groupname=? and sectionname=? and '
               'subsectionname=?', new, oid, g['name'], s['name'], sub)
        return '3'
    if op == '7':
        if not b:
            return '1'
        ex('delete from subsections where id=?', b['id'])
        return '2'
    if op == '8':
        if not s:
            return '2'
        ex('delete from subsections where sec=?', s['id'])
        ex('delete from sections where id=?', s['id'])
        return '3'
    if op in ('9', '10'):
        r = q1('select g.name from groups g where g.id=? and g.owner=?', num(p.get('groupid')), oid) if op == '9' else \
            q1('select s.name from sections s join groups g on g.id=s.grp where s.id=? and g.owner=?',
               num(p.get('sectionid')), oid)
        return r[0] if r else '1'
    return '0'


def author_exam_operations(p):
    op = p.get('op')
    if op == '35':
        a = acct(p.get('candidateid'))
        for oid in ([a['id']] if a and a['role'] == 'admin' else admins_of(a['id']) if a else []):
            write_subnotes(oid)
        return '1'
    e = exam_of(p)
    if op == '16':
        return str(e['owner'] if e else owner_of(p.get('candidateid', '')) or '')
    if op == '6':
        return str((q1('select count(*) from ques where exam=?', e['id'])[0] if e else 0) + 1)
    if not e:
        return '1' if op != '12' else '2'
    if op in ('1', '17'):
        if op == '1':
            if not p.get('category'):  # the other op=1 shape (categorypass, subcategorypass) is not served
                return '2'
            if cat(e, p.get('category', '')):
                return '1'
            idx = (q1('select max(idx) from cats where exam=?', e['id'])[0] or 0) + 1
            ex('insert into cats(exam,idx,name,min,pass,must) values(?,?,?,?,?,?)', e['id'], idx,
               p.get('category', ''), p.get('categorymin', '0'), p.get('categorypass', '0'), p.get('categorymust', '0'))
            return '3'
        c = cat(e, p.get('category', ''))
        if not c:
            return '2'
        if q1('select 1 from subcats where exam=? and cat=? and name=?', e['id'], c['idx'], p.get('subcategory', '')):
            return '1'
        idx = (q1('select max(idx) from subcats where exam=?', e['id'])[0] or 0) + 1
        ex('insert into subcats(exam,idx,cat,name,min,pass,must) values(?,?,?,?,?,?,?)', e['id'], idx, c['idx'],
           p.get('subcategory', ''), p.get('subcategorymin', '0'), p.get('subcategorypass', '0'),
           p.get('subcategorymust', '0'))
        return '3'
    if op in ('4', '20'):
        if op == '4':
            rows = q('select name from cats where exam=? order by idx', e['id'])
        else:
            c = cat(e, p.get('category', ''))
            rows = q('select name from subcats where exam=? and cat=? order by idx', e['id'], c['idx']) if c else []
        return lst(r[0] for r in rows) if rows else '1'
    if op in ('24', '25'):
        r = q1('select name from cats where exam=? and idx=?', e['id'], num(p.get('category'))) if op == '24' else \
            q1('select name from subcats where exam=? and idx=? and cat=?', e['id'], num(p.get('subcategoryid')),
               num(p.get('categoryid')))
        return r[0] if r else '1'
    if op in ('5', '29', '31'):
        r = save_question(e, p, None, restore_answers(p, op))
        return '1' if r == '4' else r
    if op in ('8', '15'):
        if op == '15':
            r = ques(e, p.get('startqid'))
            return r['qtype'] if r else '1'
        return fetch_question(e, p)
    if op == '9':
        rows = q('select qid from ques where exam=? and qtype=? order by qid', e['id'], p.get('qtype', ''))
        return lst(r[0] for r in rows) if rows else '1'
    if op == '11':
        shift(e, p.get('startqid'), 1)
        return '3'
    if op == '14':
        return save_question(e, p, num(p.get('startqid'), 1))
    if op == '12':
        rows = q('select * from ques where exam=? order by qid', e['id'])
        if not rows:
            return '2'
        write(os.path.join(mkdir(folder(e)), 'Review.xml'), rows_xml('QuestionList', 'Question', [
            (('QId', r['qid']), ('QName', r['qname'])) + tuple(zip(('CatName', 'SubCatName'), cat_names(e, r)))
            for r in rows]))
        return '1'
    if op == '21':
        write_subtests(e)
        return '1'
    return '0'


def author_exam_preview(p):
    e = exam_of(p)
    return str(q1('select count(*) from ques where exam=?', e['id'])[0] if e else 0)


def paper_exam_scripts(p):
    op = p.get('op')
    if op == '1':
        return create_exam(p, 'PPE')
    if op == '7':
        e = exam_of(p, 'ExamName')
        if not e:
            return '2'
        ex('insert into corrections(owner,exam,file,date,time,done,subtest) values(?,?,?,?,?,?,?)', e['owner'],
           e['name'], p.get('AnswerFileName', ''), p.get('FileUploadDate', ''), p.get('FileUploadTime', ''),
           p.get('CorrectionDone', ''), p.get('subtest', ''))
        return '4'
    e = exam_of(p)
    if not e:
        return '1'
    if op == '4':
        r = save_question(e, p)
        return '1' if r == '4' else r
    if op == '9':
        r = ques(e, p.get('startqid'))
        if not r:
            return '1'
        c = cat(e, p.get('catid', ''))
        if not c:
            return '4'
        sc = q1('select idx from subcats where exam=? and cat=? and name=?', e['id'], c['idx'], p.get('subcatid', ''))
        ex('update ques set qname=?,difflevel=?,qtype=?,exhibit=?,grade=?,cat=?,subcat=?,expln=?,subqtype=?,editedby=? '
           'where id=?', p.get('qname', ''), p.get('dlevel', 'NA'), p.get('qtype', r['qtype']), p.get('exhibit', 'NA'),
           p.get('grade', '1'), c['idx'], sc[0] if sc else 0, p.get('expln', 'NA'), p.get('subqtype', 'NA'),
           who(p.get('candidateid')), r['id'])
        return '3'
    if op == '10':
        r = ques(e, p.get('startqid'))
        if not r:
            return '1'
        ex('delete from answers where ques=?', r['id'])
        ex('delete from ques where id=?', r['id'])
        shift(e, r['qid'] + 1, -1)
        return '5'
    if op == '8':
        return fetch_question(e, p)
    if op == '5':
        return fetch_question(e, p, True)
    d = mkdir(folder(e), 'cand_uploads')
    if op == '11':
        if 'AnswerFileName' not in p:
            shift(e, p.get('startqid'), 1)
            return '3'
        f = os.path.join(d, os.path.basename(p['AnswerFileName']))
        if not os.path.isfile(f):
            return '0'
        t = os.path.getmtime(f)
        write(os.path.join(d, 'upload.xml'), rows_xml('Uploads', 'Upload', [(
            ('StudentName', 'NA'), ('StudentEmail', 'NA'), ('FileUploadDate', day(t)),
            ('FileUploadTime', time.strftime('%H:%M:%S', time.localtime(t))))]))
        return '1'
    if op == '6':
        papers = sorted(f for f in os.listdir(d) if f.lower().endswith('.pdf'))
        if not papers:
            return '1'
        write(os.path.join(d, 'Papers.xml'), rows_xml('Papers', 'Paper', [
            (('FileName', f), ('ExamDate', day(os.path.getmtime(os.path.join(d, f))))) for f in papers]))
        return '4'
    return '0'


def author_import_export(p):
    oid = num(p.get('candidateid'), None)
    e = exam(oid, p.get('examname', ''))
    if not e:
        return '0'
    put(folder(e), exam_csvs(e))
    put('User%s' % oid, owner_csvs(oid))
    return '1'


def author_createdb_notes(p):
    op = p.get('op')
    oid = owner_of(p.get('adminid', ''))
    if oid is None:
        return '0'
    level = {'L1': 1, 'L2': 2, 'L3': 3}.get(p.get('Type', ''), 0)
    ids = [num(p.get('L1Id')), num(p.get('L2Id')), num(p.get('L3Id'))]

    def find(name, lv, l1=None, l2=None):
        sql, args = 'select * from levels where owner=? and type=? and name=?', [oid, 'L%d' % lv, name]
        for col, v in (('l1', l1), ('l2', l2)):
            if v:
                sql += ' and %s=?' % col
                args.append(v)
        return q1(sql, *args)

    if op == '1':
        return '1' if q1("select 1 from levels where owner=? and type='L1'", oid) else '0'
    if op in ('2', '3', '4'):
        lv, name = int(op) - 1, p.get('Name', '')
        l1, l2 = (num(p.get('L1')) if lv > 1 else 0), (num(p.get('L2')) if lv > 2 else 0)
        if not name or (lv > 1 and not l1) or (lv > 2 and not l2):
            return '0'
        if find(name, lv, l1, l2):
            return '2'
        ex('insert into levels(owner,type,name,l1,l2) values(?,?,?,?,?)', oid, 'L%d' % lv, name, l1, l2)
        return '1'
    if op == '5':
        r = find(p.get('Name', ''), level)
        return str(r['id']) if r else '0'
    if op in ('6', '7', '8'):
        lv = int(op) - 5
        sql, args = 'select name from levels where owner=? and type=?', [oid, 'L%d' % lv]
        if lv > 1:
            sql, args = sql + ' and l1=?', args + [ids[0]]
        if lv > 2:
            sql, args = sql + ' and l2=?', args + [ids[1]]
        rows = q(sql + ' order by id', *args)
        return lst(r[0] for r in rows) if rows else '0'
    if op == '9':
        ex('insert into notes(owner,title,notes,type,l1,l2,l3) values(?,?,?,?,?,?,?)', oid, p.get('Title', ''),
           p.get('Notes', ''), p.get('Type', ''), p.get('L1Id', ''), p.get('L2Id', ''), p.get('L3Id', ''))
        return '1'
    if op in ('10', '11'):  # update / delete one content item by the SrNo of Notes.csv (frmreviewnotes): "0" not found
        nid = num(p.get('NotesId'))
        if not q1('select 1 from notes where owner=? and id=?', oid, nid):
            return '0'
        if op == '10':
            ex('update notes set title=?, notes=?, type=? where id=?', p.get('Title', ''), p.get('Notes', ''),
               p.get('Type', ''), nid)
        else:
            ex('delete from notes where id=?', nid)
        return '1'
    if op in ('14', '15', '16'):
        lv = int(op) - 13
        r = find(p.get('Name', ''), lv, ids[0] if lv > 1 else None, ids[1] if lv > 2 else None)
        if not r:
            return '1'
        if find(p.get('NameNew', ''), lv, r['l1'] or None, r['l2'] or None):
            return '4'
        ex('update levels set name=? where id=?', p.get('NameNew', ''), r['id'])
        return '3'
    if op in ('17', '18', '19'):
        lv = 20 - int(op)
        r = find(p.get('Name', ''), lv, ids[0] if lv > 1 else None, ids[1] if lv > 2 else None)
        if not r:
            return '1'
        col = 'l%d' % lv
        ex('delete from notes where owner=? and %s=?' % col, oid, str(r['id']))
        ex('delete from levels where owner=? and (id=?%s)' % ('' if lv == 3 else ' or %s=%d' % (col, r['id'])), oid,
           r['id'])
        return str(int(op) - 15)
    if op in ('21', '22', '23', '24'):
        n = int(op) - 21
        notes, files = notes_csvs(oid, *[p.get(k, '') for k in ('L1Id', 'L2Id', 'L3Id')[:n]])
        if not notes:
            return '0'
        files.update(owner_csvs(oid))
        put('User%s_NotesFiles' % oid, files)
        return '1'
    if op == '26':
        return str(q1('select count(*) from notes where owner=? and l1=?', oid, p.get('L1Id', ''))[0])
    return '0'


def author_export(p):
    """Backup of an author's exams under one admin: a zip laid out as clsrestrorebackup reads it."""
    oid, aid = num(p.get('adminid')), num(p.get('authorid') or p.get('aid'))
    exams = author_exams(aid, oid)
    if not exams:
        return 'No Exams are assigned to this author'
    name = 'User%d_Author%d_Backup.zip' % (oid, aid)
    with zipfile.ZipFile(os.path.join(WEB, name), 'w', zipfile.ZIP_DEFLATED) as z:
        def tree(src, dst, skip=()):
            for base, _, files in os.walk(os.path.join(WEB, src)):
                for f in files:
                    full = os.path.join(base, f)
                    rel = os.path.relpath(full, os.path.join(WEB, src))
                    if rel not in skip:
                        z.write(full, dst + '/' + rel.replace(os.sep, '/'))
        for e in exams:
            put(folder(e), exam_csvs(e))
            tree(folder(e), folder(e))
        user = owner_csvs(oid, plain=True)
        members = q('select a.* from accounts a join members m on m.member=a.id where m.admin=? order by a.id', oid)
        user['Exam_Details.csv'] = csv_text(('DB_Name', 'ExamType', 'Author', 'Exam_Number'), [
            (e['name'], e['type'], e['authname'], e['number']) for e in exams])
        user['author_details.csv'] = csv_text(('RecNumber', 'FName', 'LName', 'Email', 'Pwd', 'Type', 'Active',
                                               'Examiner'), [(a['id'], a['fname'], a['lname'], a['email'], a['pwd'],
                                                              a['role'], a['active'], a['examiner']) for a in members])
        user['author_details1.csv'] = csv_text(('AdminID', 'AuthorID', 'ExamName'), [
            (oid, r[0], r[1]) for r in q('select s.author, e.name from assign s join exams e on e.id=s.exam '
                                         'where e.owner=? order by e.id', oid)])
        user['results.csv'] = csv_text(RESULT_COLS, [
            tuple(json.loads(r[0]).get(k, '') for k in RESULT_COLS) for r in
            q('select data from results where owner=? order by id', oid)])
        for f, text in user.items():
            z.writestr('User%d/%s' % (oid, f), text)
        tree('User%d' % oid, 'User%d' % oid, skip=set(user))
        _, notes = notes_csvs(oid)
        z.writestr('User%d_Notes/NotesBackup.csv' % oid, notes['Notes.csv'])
        z.writestr('User%d_Notes/NotesCategoryBackup.csv' % oid, notes['NotesCategories.csv'])
        tree('User%d_NotesFiles' % oid, 'User%d_Notes/NotesFiles' % oid)
    return name


def author_export_questions(p, admin=False):
    oid = num(p.get('adminid'))
    e = exam(oid, p.get('examname', ''))
    if not e or (not admin and not q1('select 1 from assign where author=? and exam=?', num(p.get('authorid')),
                                      e['id'])):
        return 'No Exams are assigned to this author'
    rows = q('select * from ques where exam=? order by qid', e['id'])
    if not rows:
        return '0'
    # The columns the program's question import reads back (frmauthorpenpaper.SheetValidation.vb).
    name = '%s_Questions.csv' % e['name']
    write(os.path.join(mkdir(folder(e)), name), csv_text(
        ('Slno', 'Question', 'QType', 'ExhibitPath', 'Grade', 'Category', 'SubCategory', 'Expln'),
        [(r['qid'], r['qname'], r['qtype'], r['exhibit'], r['grade']) + cat_names(e, r) + (r['expln'],) for r in rows]))
    return '%s/%s' % (folder(e), name)


def check_questions_table(p):
    return '1' if exam(owner_of(p.get('adminid', '')), p.get('examname', '')) else '0'


ENDPOINTS = {'desktop_login.php': desktop_login, 'AuthorCreatedb.php': author_createdb,
             'AuthorOperations.php': author_operations, 'AuthorCandOperations.php': author_cand_operations,
             'AuthorOpScript.php': author_op_script, 'AuthorExamOperations.php': author_exam_operations,
             'AuthorExamPreview.php': author_exam_preview, 'PaperExamScripts.php': paper_exam_scripts,
             'AuthorImportExport.php': author_import_export, 'AuthorCreatedbNotes.php': author_createdb_notes,
             'AuthorExport.php': author_export, 'AuthorExportQuestions.php': author_export_questions,
             'AuthorExportQuestionsAdmin.php': lambda p: author_export_questions(p, True),
             'CheckQuestionsTable.php': check_questions_table}


# ---------------------------------------------------------------- HTTP
def php_params(raw):
    """As PHP fills $_POST/$_GET: split on '&', urldecode with '+' as space, skip an empty key, last one wins."""
    out = {}
    for part in raw.split('&'):
        k, _, v = part.partition('=')
        k = unquote_plus(k)
        if k:
            out[k.replace('.', '_').replace(' ', '_')] = unquote_plus(v, errors='replace')
    return out


class Handler(http.server.BaseHTTPRequestHandler):
    protocol_version = 'HTTP/1.1'  # so that "Expect: 100-continue" gets its "100 Continue"

    def reply(self, code, body, ctype='text/html; charset=UTF-8'):
        data = body.encode('utf-8') if isinstance(body, str) else body
        self.send_response(code)
        self.send_header('Content-Type', ctype)
        self.send_header('Content-Length', str(len(data)))
        self.end_headers()
        if self.command != 'HEAD':
            self.wfile.write(data)

    def target(self):
        path, _, query = self.path.partition('?')
        path = unquote(path)
        return (path[len(PREFIX):] if path.startswith(PREFIX) else None), query

    def do_GET(self):
        name, query = self.target()
        if name == 'activate.php':
            with LOCK:
                return self.reply(200, activate(php_params(query)))
        full = os.path.realpath(os.path.join(WEB, name or ''))
        if name is None or not full.startswith(WEB + os.sep) or not os.path.isfile(full):
            return self.reply(404, 'Page Not Found Error')
        with open(full, 'rb') as f:
            self.reply(200, f.read(), mimetypes.guess_type(full)[0] or 'application/octet-stream')

    do_HEAD = do_GET

    def do_POST(self):
        if self.headers.get('Transfer-Encoding', '').lower() == 'chunked':
            body = b''
            while True:
                size = int(self.rfile.readline().split(b';')[0], 16)
                chunk = self.rfile.read(size + 2)[:size]
                if not size:
                    break
                body += chunk
        else:
            body = self.rfile.read(int(self.headers.get('Content-Length') or 0))
        name, query = self.target()
        fn = ENDPOINTS.get(name)
        if fn is None:
            return self.reply(404, 'Page Not Found Error')
        params = php_params(query)
        params.update(php_params(body.decode('utf-8', 'replace')))
        with LOCK:
            try:
                answer = fn(params)
            except Exception as e:  # logged; the client sees an HTTP error instead of a dropped connection
                self.log_message('%s failed: %r', name, e)
                return self.reply(500, 'Internal Server Error')
        self.reply(200, answer)

    def log_message(self, fmt, *args):
        sys.stderr.write('%s %s\n' % (self.log_date_time_string(), fmt % args))


def main():
    global DB
    os.makedirs(WEB, exist_ok=True)
    DB = sqlite3.connect(os.path.join(ROOT, 'server.sqlite'), check_same_thread=False)
    DB.row_factory = sqlite3.Row
    DB.executescript(SCHEMA)
    http.server.ThreadingHTTPServer.allow_reuse_address = True
    port = int(sys.argv[2]) if len(sys.argv) > 2 else 80
    http.server.ThreadingHTTPServer(('127.0.0.1', port), Handler).serve_forever()


def ftp_main(user, password, port='21'):
    from pyftpdlib.authorizers import DummyAuthorizer
    from pyftpdlib.handlers import FTPHandler
    from pyftpdlib.servers import FTPServer

    class Handler(FTPHandler):
        def ftp_SIZE(self, path):
            kept, self._current_type = self._current_type, 'i'
            try:
                return super().ftp_SIZE(path)
            finally:
                self._current_type = kept

    Handler.authorizer = DummyAuthorizer()
    Handler.authorizer.add_user(user, password, ROOT, perm='elradfmwMT')
    FTPServer(('127.0.0.1', int(port)), Handler).serve_forever()


if __name__ == '__main__':
    if len(sys.argv) > 2 and sys.argv[2] == 'ftp':
        ftp_main(*sys.argv[3:])
    else:
        main()
