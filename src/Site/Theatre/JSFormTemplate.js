// The theatre forms' shared script: their messages and the equipment lookup.

// Shows a message of a kind ('Warning', 'Info' or 'Error') on the page, until a click or a few seconds.
function ShowError(kind, message) {
    var box = $('#divShowError');
    if (box.length === 0) {
        box = $('<div id="divShowError" class="divNormalMessage"></div>').appendTo('body')
            .on('click', function () { box.hide(); });
    }
    clearTimeout(box.data('timer'));
    box.attr('data-kind', kind).text(kind + ': ' + message).show();
    box.data('timer', setTimeout(function () { box.fadeOut(); }, 5000));
}

// Attaches the equipment lookup to the Equipments box (class clsDictList): typing offers the matching
// equipment, and picking one puts its name in the box and its code and type in hdnEquiCode and
// hdnEqType beside it. Typing again clears them, so only a picked equipment can be added.
function DrawPicker() {
    $('.clsDictList').each(function () {
        var box = $(this);
        var code = box.siblings('input[id$="hdnEquiCode"]'), type = box.siblings('input[id$="hdnEqType"]');
        box.off('input.picker').on('input.picker', function () { code.val(''); type.val(''); });
        box.autocomplete({
            minLength: 1,
            source: function (request, response) {
                $.getJSON('EquipmentLookup.ashx', { term: request.term }, function (equipments) {
                    response($.map(equipments, function (equipment) {
                        return { label: equipment.name, value: equipment.name, code: equipment.code, type: equipment.type };
                    }));
                });
            },
            select: function (event, ui) { code.val(ui.item.code); type.val(ui.item.type); }
        });
    });
}

// The UpdatePanel renders the box anew after each partial postback.
$(function () {
    DrawPicker();
    Sys.WebForms.PageRequestManager.getInstance().add_endRequest(DrawPicker);
});
