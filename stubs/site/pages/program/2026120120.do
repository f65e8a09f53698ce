<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>番組表 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<SPAN class=tx-small>2026年12月1日（火）</SPAN>
<UL>
<LI><A href="/race_info/202612012001.do">1R 師走特別</A></LI>
<LI><A href="/result/202612012001.do">1R 結果</A></LI>
</UL>
<A href="/calendar/000000.do">開催カレンダー</A>
</BODY>
</HTML>
