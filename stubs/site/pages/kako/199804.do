<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>過去の開催 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<A href="/kako/199803.do">前月</A>
<A href="/kako/199805.do">翌月</A>
<UL>
<LI><A href="/program/1998040120.do">4月1日 大井</A></LI>
<LI><A href="/program/1998040221.do">4月2日 川崎</A></LI>
</UL>
</BODY>
</HTML>
