<%@ Control %>
<div id="divAlert" style="display: none;">
    <b id="lblAlertKind"></b>: <span id="lblAlertText"></span>
    <a href="#" onclick="$('#divAlert').hide(); return false;">OK</a>
</div>
<script type="text/javascript">
    // Shows a message to the user; kind is Warning, Error or Success.
    function ShowError(kind, text) {
        $('#lblAlertKind').text(kind);
        $('#lblAlertText').text(text);
        $('#divAlert').attr('class', 'Alert' + kind).show();
    }
</script>
