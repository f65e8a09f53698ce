<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>騎手一覧 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<DIV class=menu><A href="/kis_list/urawa.do">浦和</A> <A href="/kis_list/funabasi.do">船橋</A> <A href="/kis_list/ooi.do">大井</A> <A href="/kis_list/kawasaki.do">川崎</A></DIV>
<TABLE class=tb01 summary=騎手一覧>
<TR>
<TD><A href="/kis_info/040001.do"><IMG src="/img/040001.jpg"></A></TD>
<TD><A href="/kis_info/040001.do">渡辺　六郎</A></TD>
</TR>
<TR>
<TD><A href="/kis_info/040002.do"><IMG src="/img/040002.jpg"></A></TD>
<TD><A href="/kis_info/040002.do">中村　七郎</A></TD>
</TR>
</TABLE>
</BODY>
</HTML>
