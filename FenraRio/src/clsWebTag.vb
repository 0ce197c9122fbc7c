''' <summary>
''' Wraps a fragment of HTML in a full page: WebTag joins the head built by Header, the fragment
''' after a Replace pass, and the closing tags from Under. Header pulls in the script from
''' Javascript and the font rule from CssText. It leaves a table cell open, and the fragment lands
''' in that cell, so the three pieces form valid markup only in that order. The page blocks the
''' context menu, dragging, non-left mouse buttons on Netscape, and a few key presses.
''' </summary>
Public Class clsWebTag

    ''' <summary>
    ''' Every occurrence of pLocalTemp in bodyText becomes pLocalTemp2 before wrapping. The
    ''' substitution touches only the caller's fragment, not the generated head or the closing tags.
    ''' </summary>
    Public Function WebTag(ByVal bodyText As String) As String
        Return Header() + _
               Replace(bodyText, pLocalTemp, pLocalTemp2) + _
               Under()
    End Function



    ''' <summary>
    ''' Builds the page up to an opened, centred table cell that fills the window. The table, row
    ''' and cell stay open on purpose and are closed by Under, so any change to the nesting here
    ''' must be mirrored there.
    ''' </summary>
    Private Function Header() As String
        Dim rVal As String
        rVal = "<html>" & vbCrLf
        rVal = rVal & "<head>" & vbCrLf
        ' The script is appended before the style block, and both sit inside head.
        rVal = rVal & Javascript()
        rVal = rVal & CssText()
        rVal = rVal & "</head>" & vbCrLf
        ' Returning false from these handlers cancels the browser's context menu and drag start
        ' anywhere in the body.
        rVal = rVal & "<body oncontextmenu='return false' ondragstart='return false' >" & vbCrLf
        rVal = rVal & "<table border='0' width='100%' height='100%'>" & vbCrLf
        rVal = rVal & "<tr><td align='center' valign='middle'>" & vbCrLf
        Return rVal
    End Function

    ''' <summary>
    ''' Closes the cell, row, table, body and html in the reverse of the order Header opened them.
    ''' The result is valid HTML only when appended after Header and the fragment.
    ''' </summary>
    Private Function Under() As String
        Dim rVal As String
        rVal = "</td></tr></table>" & vbCrLf
        rVal = rVal & "</body>" & vbCrLf
        rVal = rVal & "</html>" & vbCrLf
        Return rVal
    End Function

    ''' <summary>
    ''' Returns the inline script as text, wrapped in an HTML comment so that browsers without
    ''' script support skip its body.
    ''' </summary>
    Private Function Javascript() As String
        Dim rVal As String
        rVal = "<script language='JavaScript'>" & vbCrLf
        rVal = rVal & "<!--" & vbCrLf
        rVal = rVal & "function click() {" & vbCrLf
        rVal = rVal & "    if ((event.button==2) || (event.button==3)) {" & vbCrLf
        rVal = rVal & "        }" & vbCrLf
        rVal = rVal & "    }" & vbCrLf
        rVal = rVal & "    document.onmousedown=click" & vbCrLf
        ' On Netscape, mouse-down is captured at document level and sent to checkClick. That
        ' handler returns false for any button other than which == 1, which cancels the press.
        rVal = rVal & "    if (navigator.appName == 'Netscape') {" & vbCrLf
        rVal = rVal & "        document.captureEvents(Event.MOUSEDOWN)" & vbCrLf
        rVal = rVal & "        document.onmousedown = checkClick" & vbCrLf
        rVal = rVal & "		function checkClick(ev) {" & vbCrLf
        rVal = rVal & "			if (ev.which != 1) {" & vbCrLf
        rVal = rVal & "		        return false" & vbCrLf
        rVal = rVal & "			}" & vbCrLf
        rVal = rVal & "		}" & vbCrLf
        rVal = rVal & "	}" & vbCrLf
        ' Each matched key (code 116, or code 99 or 67 with Ctrl held) is first marked by setting
        ' keyCode to 505. The single check below then returns false to cancel it. For example,
        ' Ctrl with 67 takes the third branch, becomes 505 and is cancelled, while a plain 67
        ' falls through and is allowed.
        rVal = rVal & "	document.onkeydown = function() {" & vbCrLf
        rVal = rVal & "    if (event.keyCode == 116) {" & vbCrLf
        rVal = rVal & "        event.keyCode = 505;" & vbCrLf
        rVal = rVal & "    }else if ((event.keyCode == 99) && (event.ctrlKey == true)){" & vbCrLf
        rVal = rVal & "        event.keyCode = 505;" & vbCrLf
        rVal = rVal & "    }else if ((event.keyCode == 67) && (event.ctrlKey == true)){" & vbCrLf
        rVal = rVal & "        event.keyCode = 505;" & vbCrLf
        rVal = rVal & "	}" & vbCrLf
        rVal = rVal & "    if (event.keyCode == 505) { " & vbCrLf
        rVal = rVal & "        return false;" & vbCrLf
        rVal = rVal & "    }" & vbCrLf
        rVal = rVal & "} " & vbCrLf
        rVal = rVal & "// -->" & vbCrLf
        rVal = rVal & "</script>" & vbCrLf
        Return rVal
    End Function

    ''' <summary>
    ''' Sets Arial for common text and form elements, and is the only style block that Header
    ''' embeds.
    ''' </summary>
    Private Function CssText() As String
        Dim rVal As String
        rVal = "<style>" & vbCrLf
        rVal = rVal & "body, table, tr, td, input, div, span, form, textarea, select, center, option " & vbCrLf
        rVal = rVal & "{font-family:Arial;}" & vbCrLf
        rVal = rVal & "</style>" & vbCrLf
        Return rVal
    End Function

    ''' <summary>
    ''' Holds a larger style sheet with link colours, widths for form fields and buttons, and named
    ''' text classes. Header embeds CssText, not this block.
    ''' </summary>
    Private Function CssText2() As String
        Dim rVal As String
        rVal = "<style>" & vbCrLf
        rVal = rVal & "a:link {FONT-SIZE: 9pt; COLOR: #333333; TEXT-DECORATION: none}" & vbCrLf
        rVal = rVal & "a:visited {FONT-SIZE: 9pt; COLOR: #9933CC; TEXT-DECORATION: none}" & vbCrLf
        rVal = rVal & "a:active {FONT-SIZE: 9pt; COLOR: #003399; TEXT-DECORATION: none}" & vbCrLf
        rVal = rVal & "a:hover {FONT-SIZE: 9pt; COLOR: #0099CC; TEXT-DECORATION: none}" & vbCrLf
        rVal = rVal & "a.tip:link {FONT-SIZE: 8pt; COLOR: #f26521; LETTER-SPACING: -1px; TEXT-DECORATION: underline}" & vbCrLf
        rVal = rVal & "a.tip:visited {FONT-SIZE: 8pt; COLOR: #f26521; LETTER-SPACING: -1px; TEXT-DECORATION: underline}" & vbCrLf
        rVal = rVal & "a.tip:active {FONT-SIZE: 8pt; COLOR: #f26521; LETTER-SPACING: -1px; TEXT-DECORATION: underline}" & vbCrLf
        rVal = rVal & "a.tip:hover {FONT-SIZE: 8pt; COLOR: #f26521; LETTER-SPACING: -1px; TEXT-DECORATION: underline}" & vbCrLf
        rVal = rVal & "body, table, tr, td, input, div, span, form, textarea, select, center, option " & vbCrLf
        rVal = rVal & "{font-family:Arial;}" & vbCrLf
        rVal = rVal & ".top_01			{font-family:tahoma;font-size:7pt;color:#555555}" & vbCrLf
        rVal = rVal & ".head_01 		{font-family:verdana;font-size:8pt;color:#555555}" & vbCrLf
        rVal = rVal & ".head_02 		{font-family:verdana;font-size:9pt;color:#555555;font-weight:bold} 	" & vbCrLf
        rVal = rVal & ".name_01 		{width:50%;}" & vbCrLf
        rVal = rVal & ".pass_01 		{width:50%;}" & vbCrLf
        rVal = rVal & ".email_01 		{width:80%;}" & vbCrLf
        rVal = rVal & ".home_01 		{width:80%;}" & vbCrLf
        rVal = rVal & ".title_01 			{width:99%;}" & vbCrLf
        rVal = rVal & ".link_01 			{width:80%;}" & vbCrLf
        rVal = rVal & ".file_01			{width:350;}" & vbCrLf
        rVal = rVal & ".img_01			{border:solid 7px #F5F5F5;}" & vbCrLf
        rVal = rVal & ".textarea_01	{width:99%;border:solid 1px #EEEEEE;height:200px;line-height:150%;background-color:#FFFFFF;}" & vbCrLf
        rVal = rVal & ".textarea_02	{width:99%;border:solid 1px #EEEEEE;height:30px;line-height:100%;}" & vbCrLf
        rVal = rVal & ".textarea_03	{width:99%;border:solid 1px #EEEEEE;height:50px;line-height:120%;}" & vbCrLf
        rVal = rVal & ".line_01			{background-color:#EEEEEE;}" & vbCrLf
        rVal = rVal & ".comment_01 	{width:100px;border:solid 1px #EEEEEE;}" & vbCrLf
        rVal = rVal & ".search_01		{border:solid 1px #EEEEEE;}" & vbCrLf
        rVal = rVal & ".num_01			{font-family:tahoma;font-size:8pt;color:#333333}" & vbCrLf
        rVal = rVal & ".btn_01 			{background-color:#EEEEEE;color:#555555;border:solid 1px #AAAAAA;height:20;width:50;}" & vbCrLf
        rVal = rVal & ".btn_02			{background-color:#EEEEEE;color:#555555;border:solid 1px #AAAAAA;height:50;width:50;}" & vbCrLf
        ' .num_01 is declared twice. CSS applies both rules, so the class gets tahoma 8pt text
        ' from the first and a white background from the second.
        rVal = rVal & ".num_01			{background-color:#FFFFFF}" & vbCrLf
        rVal = rVal & ".DataGrid		{font-family:굴림;font-size:9pt;color:#666666;	line-height:150%;letter-spacing:0px;}" & vbCrLf
        rVal = rVal & ".s {font-size: 9pt; color: #333333;} /* 멤버 */" & vbCrLf
        rVal = rVal & ".region {font-weight: bold; font-size: 10pt; color: #006699;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & ".location {font-size: 8pt; color: #825b36;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & ".phone {font-size: 8pt;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & ".st {font-size: 8pt;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & ".m_date {font-size: 9pt; color: #339966;} /* 메인 뉴스 날짜 */" & vbCrLf
        rVal = rVal & ".t {font-size: 9pt;font-weight: bold; color: #408080;} /* 서브타이틀 */" & vbCrLf
        rVal = rVal & ".b {font-size: 9pt;font-weight: bold; color: #3366FF;} /* 서브타이틀 */" & vbCrLf
        rVal = rVal & ".b1 {font-size: 9pt;font-weight: bold; color: #FF6633;} /* 서브타이틀 */" & vbCrLf
        rVal = rVal & ".m_b {font-size: 9pt;font-weight: bold; color: #3399FF;} /* 메인 지원뉴스  */" & vbCrLf
        rVal = rVal & ".dept {font-size: 8pt; color: #3399CC;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & ".content {font-weight: bold;font-size: 9pt; color: #5E5E5E;} /* 컨텐트 폰트 */" & vbCrLf
        rVal = rVal & ".content1 {font-weight: bold;font-size: 9pt; color: #0066CC;} /* 컨텐트 강조 폰트1 */" & vbCrLf
        rVal = rVal & ".content2 {font-weight: bold;font-size: 9pt; color: #00CC00;} /* 컨텐트 강조 폰트2 */" & vbCrLf
        rVal = rVal & ".content3 {font-weight: bold;font-size: 9pt; color: #FF9933;} /* 컨텐트 강조 폰트3 */" & vbCrLf
        rVal = rVal & ".global {font-size: 8pt; color: #ffffff;} /* 컨텐트 강조 폰트4 */" & vbCrLf
        rVal = rVal & ".more_contact {font-size: 8pt; color: #825b36;} /* 서브 현재위치 */" & vbCrLf
        rVal = rVal & "</style>" & vbCrLf
        Return rVal
    End Function


End Class
