<%@ Control %>
<div id="divAlert" style="display: none;"><p id="pAlertMessage"></p></div>
<script type="text/javascript">
    // The pages' message box: ShowError('Warning', 'text'), also called by the server through RunScript.
    function ShowError(title, message) {
        $('#pAlertMessage').text(message);
        $('#divAlert').dialog({ title: title, modal: true, buttons: { OK: function () { $(this).dialog('close'); } } });
    }
</script>
