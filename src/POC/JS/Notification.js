// Messages to the user: ShowError(title, message) shows the message under its title at the top of the page.
function ShowError(title, message) {
    var box = $('#divNotification');
    if (box.length === 0) {
        box = $('<div id="divNotification" role="alert" style="position:fixed;top:10px;right:10px;z-index:1000;min-width:250px;padding:8px 12px;border:1px solid #c00;background:#fff4f4;cursor:pointer">' +
            '<div class="NotificationTitle" style="font-weight:bold"></div><div class="NotificationMessage"></div></div>')
            .appendTo(document.body).on('click', function () { $(this).hide(); });
    }
    box.find('.NotificationTitle').text(title);
    box.find('.NotificationMessage').text(message);
    box.show();
}
