<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>騎手情報 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<DIV id=tl-prof>伊藤　五郎</DIV>
<TABLE class=tb01 summary=成績>
<TR>
<TH>　</TH>
<TH>1着</TH>
<TH>2着</TH>
<TH>3着</TH>
<TH>着外</TH>
<TH>総数</TH>
<TH>勝率</TH>
<TH>連対率</TH>
</TR>
<TR>
<TD>生涯</TD>
<TD>19</TD>
<TD>26</TD>
<TD>0</TD>
<TD>0</TD>
<TD>390</TD>
<TD>0.051</TD>
<TD>0.118</TD>
</TR>
</TABLE>
</BODY>
</HTML>
