// Search help: typing into a search field offers the matching items from AjaxRequest.aspx; picking one
// puts its code into the field's hidden code, and changing the text afterwards clears that code.
function SearchHelp(textId, codeId, reqType) {
    var text = $('#' + textId);
    var list = $('<div class="SearchHelp" style="position:absolute;z-index:100;background:#fff;border:1px solid #999;display:none"></div>').insertAfter(text);
    text.on('input', function () {
        var term = text.val();
        $('#' + codeId).val('');
        list.hide();
        if (term === '') {
            return;
        }
        $.getJSON('../AjaxRequest.aspx', { ReqType: reqType, Term: term }, function (items) {
            if (text.val() === term) {
                list.empty().append($.map(items, function (item) {
                    return $('<div style="cursor:pointer;padding:2px 5px"></div>').text(item.Name).attr('data-code', item.Code);
                })).toggle(items.length > 0);
            }
        });
    });
    list.on('click', 'div', function () {
        text.val($(this).text());
        $('#' + codeId).val($(this).attr('data-code'));
        list.hide();
    });
}

$(function () {
    SearchHelp('txtNursingStation', 'hdnNursingStation', 'GetNursingStation');
    SearchHelp('txtUser', 'hdnUser', 'GetUser');
});
