<HTML>
<HEAD>
<META http-equiv=Content-Type content="text/html; charset=utf-8">
<TITLE>番組表 | 南関東4競馬場</TITLE>
</HEAD>
<BODY>
<SPAN class=tx-small>1998年4月1日（水）</SPAN>
<UL>
<LI><A href="/race_info/199804012001.do">1R 春風特別</A></LI>
<LI><A href="/result/199804012001.do">1R 結果</A></LI>
<LI><A href="/race_info/199804012002.do">2R 若葉賞</A></LI>
<LI><A href="/result/199804012002.do">2R 結果</A></LI>
</UL>
<A href="/calendar/000000.do">開催カレンダー</A>
</BODY>
</HTML>
