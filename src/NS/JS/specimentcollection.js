// The results table of the procedure request status page.

// Makes #tblstatus a DataTable in the server's row order, so that a group's rows stay together; a table that already is one stays as it is.
function SetDatatable() {
    $(function () {
        if ($('#tblstatus').length > 0 && !$.fn.dataTable.isDataTable('#tblstatus')) {
            $('#tblstatus').DataTable({ ordering: false, paging: false });
        }
    });
}

// Hides the sample rejection reason until a row asks for it.
function hideData() {
    $('#Divinv, #DivRejectHeader').hide();
}

$(document).on('click', '#tblstatus tbody tr', function () {
    // a group row shows or hides its sub-test rows
    $(document.getElementsByClassName(this.id)).filter('[data-rowsub="Yes"]').toggle();
    // a rejected sample's row shows the reason for the rejection
    if ($(this).find('#hdnReject').val()) {
        $('#lblRejectReason').text($(this).find('#hdnRejectReason').val());
        $('#Divinv, #DivRejectHeader').show();
    } else {
        hideData();
    }
});

// Clear: empties the search fields and their hidden codes.
$(document).on('click', '#btnClear', function () {
    $('#txtPatientID, #txtPatientName, #txtNursingStation, #hdnNursingStation, #txtUser, #hdnUser, #txtDateFrom, #txtDateTo').val('');
});
