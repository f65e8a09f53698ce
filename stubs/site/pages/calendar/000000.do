<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>開催カレンダー | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<UL>
<LI><A href="/program/1998040221.do">1998年4月2日 川崎</A></LI>
<LI><A href="/program/2026120120.do">2026年12月1日 大井</A></LI>
</UL>
<A href="/kako/202612.do">過去の開催</A>
</BODY>
</HTML>
